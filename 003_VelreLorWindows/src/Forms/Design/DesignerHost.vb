' Keeps the components of one design surface, the designer created for each, and a stack of open
' transactions. The constructor must run before anything else because it registers the host and
' its helper services in the given container, and every later service lookup goes back to that
' container. Add sites a component, names it, creates its designer and raises the add events;
' Remove undoes these steps in reverse order. MegaDesignerTransaction reports its close through
' OnTransactionClosing and OnTransactionClosed, and DesignSite reports renames through
' OnComponentRename.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization

Namespace Forms.Design
    ''' <summary>
    ''' Hosts the components FormDesigner copies from a form: it is their container, creates and
    ''' names them, keeps one designer per component (the first component created is the root and
    ''' gets a root designer), raises the component change events and runs transactions. It adds
    ''' itself, a SelectionService and the extender services to the service container it is given,
    ''' so the designers and FormDesigner find them there.
    ''' </summary>
    Public Class DesignerHost
        Implements IDesignerHost
        Implements IContainer
        Implements IComponentChangeService
        Implements ITypeDescriptorFilterService

        ''' <summary>
        ''' Every service lookup and registration made through the host or through a component's
        ''' site is forwarded to this container; the host keeps no service table of its own.
        ''' </summary>
        Private mServices As IServiceContainer
        ''' <summary>
        ''' Components in the order they were added, so the root sits at index 0. Contains checks on
        ''' this list make a second Add of the same component, or a Remove of an unknown one, do
        ''' nothing.
        ''' </summary>
        Private mComponents As New ArrayList
        ''' <summary>
        ''' Maps each component to its designer; a component that has no designer has no entry, so
        ''' GetDesigner returns Nothing for it.
        ''' </summary>
        Private mDesigners As New Hashtable
        ''' <summary>
        ''' Set by the first Add made while no root exists, and cleared only when that component is
        ''' removed, after which the next component added becomes the root.
        ''' </summary>
        Private mRoot As IComponent
        ''' <summary>
        ''' Open transactions, the most recently opened on top; nested transactions push further
        ''' entries.
        ''' </summary>
        Private mTransactions As New Stack
        Private mLoading As Boolean

        Public Event Activated As EventHandler Implements IDesignerHost.Activated
        Public Event Deactivated As EventHandler Implements IDesignerHost.Deactivated
        Public Event LoadComplete As EventHandler Implements IDesignerHost.LoadComplete
        Public Event TransactionClosed As DesignerTransactionCloseEventHandler Implements IDesignerHost.TransactionClosed
        Public Event TransactionClosing As DesignerTransactionCloseEventHandler Implements IDesignerHost.TransactionClosing
        Public Event TransactionOpened As EventHandler Implements IDesignerHost.TransactionOpened
        Public Event TransactionOpening As EventHandler Implements IDesignerHost.TransactionOpening

        Public Event ComponentAdded As ComponentEventHandler Implements IComponentChangeService.ComponentAdded
        Public Event ComponentAdding As ComponentEventHandler Implements IComponentChangeService.ComponentAdding
        Public Event ComponentChanged As ComponentChangedEventHandler Implements IComponentChangeService.ComponentChanged
        Public Event ComponentChanging As ComponentChangingEventHandler Implements IComponentChangeService.ComponentChanging
        Public Event ComponentRemoved As ComponentEventHandler Implements IComponentChangeService.ComponentRemoved
        Public Event ComponentRemoving As ComponentEventHandler Implements IComponentChangeService.ComponentRemoving
        Public Event ComponentRename As ComponentRenameEventHandler Implements IComponentChangeService.ComponentRename

        ''' <summary>
        ''' One ExtenderServices instance is registered under both extender service types, so both
        ''' requests get the same object.
        ''' </summary>
        Public Sub New(ByVal services As IServiceContainer)
            mServices = services
            mServices.AddService(GetType(IDesignerHost), Me)
            mServices.AddService(GetType(IContainer), Me)
            mServices.AddService(GetType(IComponentChangeService), Me)
            mServices.AddService(GetType(ITypeDescriptorFilterService), Me)
            Dim extenders As New ExtenderServices
            mServices.AddService(GetType(IExtenderProviderService), extenders)
            mServices.AddService(GetType(IExtenderListService), extenders)
            mServices.AddService(GetType(ISelectionService), New SelectionService(Me))
        End Sub

#Region "IDesignerHost"
        Public ReadOnly Property Container() As IContainer Implements IDesignerHost.Container
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' True from the push in CreateTransaction until OnTransactionClosed pops the last open
        ''' transaction.
        ''' </summary>
        Public ReadOnly Property InTransaction() As Boolean Implements IDesignerHost.InTransaction
            Get
                Return mTransactions.Count > 0
            End Get
        End Property

        Public ReadOnly Property Loading() As Boolean Implements IDesignerHost.Loading
            Get
                Return mLoading
            End Get
        End Property

        Public ReadOnly Property RootComponent() As IComponent Implements IDesignerHost.RootComponent
            Get
                Return mRoot
            End Get
        End Property

        Public ReadOnly Property RootComponentClassName() As String Implements IDesignerHost.RootComponentClassName
            Get
                ' Before any component is added there is no root, and the class name is then the
                ' empty string rather than Nothing.
                If mRoot Is Nothing Then Return String.Empty
                Return mRoot.GetType().FullName
            End Get
        End Property

        Public ReadOnly Property TransactionDescription() As String Implements IDesignerHost.TransactionDescription
            Get
                ' The description of the innermost open transaction, the one on top of the stack.
                If mTransactions.Count = 0 Then Return String.Empty
                Return CType(mTransactions.Peek(), DesignerTransaction).Description
            End Get
        End Property

        ''' <summary>
        ''' Makes the host the active one and selects the root component.
        ''' </summary>
        Public Sub Activate() Implements IDesignerHost.Activate
            RaiseEvent Activated(Me, EventArgs.Empty)
            ' The selection service comes from the container. If it is missing, or nothing has
            ' been added yet, only the Activated event takes effect.
            Dim sel As ISelectionService = CType(GetService(GetType(ISelectionService)), ISelectionService)
            If Not sel Is Nothing AndAlso Not mRoot Is Nothing Then sel.SetSelectedComponents(New Object() {mRoot})
        End Sub

        Public Function CreateComponent(ByVal componentClass As Type) As IComponent Implements IDesignerHost.CreateComponent
            Return CreateComponent(componentClass, Nothing)
        End Function

        ''' <summary>
        ''' Creates the component with its parameterless constructor and adds it under name (a new
        ''' name from the INameCreationService when name is Nothing or empty).
        ''' </summary>
        Public Function CreateComponent(ByVal componentClass As Type, ByVal name As String) As IComponent Implements IDesignerHost.CreateComponent
            ' CreateInstance throws when the type has no public parameterless constructor, and the
            ' cast throws when the type is not an IComponent; in both cases nothing is added.
            Dim component As IComponent = CType(Activator.CreateInstance(componentClass), IComponent)
            Add(component, name)
            Return component
        End Function

        Public Function CreateTransaction() As DesignerTransaction Implements IDesignerHost.CreateTransaction
            Return CreateTransaction(Nothing)
        End Function

        ''' <summary>
        ''' TransactionOpening is raised before the push and TransactionOpened after it, so
        ''' InTransaction is False in Opening handlers and True in Opened handlers.
        ''' </summary>
        Public Function CreateTransaction(ByVal description As String) As DesignerTransaction Implements IDesignerHost.CreateTransaction
            RaiseEvent TransactionOpening(Me, EventArgs.Empty)
            Dim t As DesignerTransaction
            If description Is Nothing Then
                t = New MegaDesignerTransaction(Me)
            Else
                t = New MegaDesignerTransaction(Me, description)
            End If
            mTransactions.Push(t)
            RaiseEvent TransactionOpened(Me, EventArgs.Empty)
            Return t
        End Function

        Public Sub DestroyComponent(ByVal component As IComponent) Implements IDesignerHost.DestroyComponent
            ' Remove runs first, so the designer is disposed and the site is cleared before the
            ' component itself is disposed. A component the host never held is still disposed.
            Remove(component)
            component.Dispose()
        End Sub

        Public Function GetDesigner(ByVal component As IComponent) As IDesigner Implements IDesignerHost.GetDesigner
            If component Is Nothing Then Return Nothing
            ' A Hashtable lookup with a missing key returns Nothing, so a component that is
            ' unknown or has no designer gets no designer.
            Return CType(mDesigners(component), IDesigner)
        End Function

        Public Function GetTypeByName(ByVal typeName As String) As Type Implements IDesignerHost.GetType
            ' Without an assembly-qualified name, Type.GetType finds only types in the calling
            ' assembly and mscorlib, so every loaded assembly is searched next and the first match
            ' in load order wins.
            Dim t As Type = Type.GetType(typeName)
            If Not t Is Nothing Then Return t
            For Each asm As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
                t = asm.GetType(typeName)
                If Not t Is Nothing Then Return t
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Called by MegaDesignerTransaction when it is committed or cancelled.
        ''' </summary>
        Friend Sub OnTransactionClosing(ByVal commit As Boolean)
            ' The closing transaction is still on the stack here, so it is the last one exactly
            ' when the count is 1. After the pop in OnTransactionClosed the same test becomes a
            ' count of 0.
            RaiseEvent TransactionClosing(Me, New DesignerTransactionCloseEventArgs(commit, mTransactions.Count = 1))
        End Sub

        Friend Sub OnTransactionClosed(ByVal commit As Boolean)
            ' The top entry is popped whichever transaction is closing, so transactions are
            ' expected to close in the reverse order of opening.
            If mTransactions.Count > 0 Then mTransactions.Pop()
            RaiseEvent TransactionClosed(Me, New DesignerTransactionCloseEventArgs(commit, mTransactions.Count = 0))
        End Sub
#End Region

#Region "IServiceContainer"
        ''' <summary>
        ''' IDesignerHost extends IServiceContainer. Each add and remove overload passes straight to
        ''' the given container, so a service added through the host is also visible to anyone
        ''' holding that container.
        ''' </summary>
        Public Sub AddService(ByVal serviceType As Type, ByVal serviceInstance As Object) Implements IServiceContainer.AddService
            mServices.AddService(serviceType, serviceInstance)
        End Sub

        Public Sub AddService(ByVal serviceType As Type, ByVal serviceInstance As Object, ByVal promote As Boolean) Implements IServiceContainer.AddService
            mServices.AddService(serviceType, serviceInstance, promote)
        End Sub

        Public Sub AddService(ByVal serviceType As Type, ByVal callback As ServiceCreatorCallback) Implements IServiceContainer.AddService
            mServices.AddService(serviceType, callback)
        End Sub

        Public Sub AddService(ByVal serviceType As Type, ByVal callback As ServiceCreatorCallback, ByVal promote As Boolean) Implements IServiceContainer.AddService
            mServices.AddService(serviceType, callback, promote)
        End Sub

        Public Sub RemoveService(ByVal serviceType As Type) Implements IServiceContainer.RemoveService
            mServices.RemoveService(serviceType)
        End Sub

        Public Sub RemoveService(ByVal serviceType As Type, ByVal promote As Boolean) Implements IServiceContainer.RemoveService
            mServices.RemoveService(serviceType, promote)
        End Sub

        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            Return mServices.GetService(serviceType)
        End Function
#End Region

#Region "IContainer"
        Public ReadOnly Property Components() As ComponentCollection Implements IContainer.Components
            Get
                ' Returns a snapshot array, so an Add or Remove made later does not change a
                ' collection already handed out. Its string indexer finds a component by site
                ' name, and Add and DesignSite use it to check for duplicate names.
                Return New ComponentCollection(CType(mComponents.ToArray(GetType(IComponent)), IComponent()))
            End Get
        End Property

        Public Sub Add(ByVal component As IComponent) Implements IContainer.Add
            ' Passing Nothing as the name makes the full Add generate a name.
            Add(component, Nothing)
        End Sub

        ''' <summary>
        ''' Sites the component under a unique name (a given name is taken as it is: FormDesigner
        ''' copies the form's own control names, such as tp__Product), creates its designer (a
        ''' root designer for the first component) and raises ComponentAdding and ComponentAdded.
        ''' </summary>
        Public Sub Add(ByVal component As IComponent, ByVal name As String) Implements IContainer.Add
            If component Is Nothing Then Throw New ArgumentNullException("component")
            ' A second Add of the same component returns at once, without raising any events and
            ' without renaming it.
            If mComponents.Contains(component) Then Return
            Dim names As INameCreationService = CType(GetService(GetType(INameCreationService)), INameCreationService)
            If name Is Nothing OrElse name.Length = 0 Then
                If names Is Nothing Then
                    ' Without a naming service, the name is the type name plus the component count
                    ' plus one: a TextBox added when two components exist becomes TextBox3. If
                    ' that name is already taken, the check below throws.
                    name = component.GetType().Name & (mComponents.Count + 1).ToString()
                Else
                    name = names.CreateName(Me, component.GetType())
                End If
            End If
            ' The clash is checked before any event or site change, so a rejected Add leaves both
            ' the host and the component untouched.
            If Not Components(name) Is Nothing Then Throw New ArgumentException("A component named " & name & " already exists.")

            RaiseEvent ComponentAdding(Me, New ComponentEventArgs(component))
            ' A component sited in another container is taken out of it first, so it never belongs
            ' to two containers at once.
            If Not component.Site Is Nothing Then component.Site.Container.Remove(component)
            ' Mono's ControlDesigner.Initialize sets a control's Text to its site's name, which a
            ' DateTimePicker parses as a date: a picker is sited under its own text until then.
            component.Site = New DesignSite(Me, component, If(TypeOf component Is DateTimePicker, CType(component, Control).Text, name))
            ' A control keeps its own Name (Mono's Control.Name does not fall back to the site's).
            If TypeOf component Is Control Then CType(component, Control).Name = name
            ' The component is listed before its designer is created, so the designer's Initialize
            ' already sees it among Components.
            mComponents.Add(component)

            Dim designer As IDesigner
            If mRoot Is Nothing Then
                mRoot = component
                ' Only the first component asks TypeDescriptor for a root designer; every later
                ' component asks for an ordinary designer.
                designer = TypeDescriptor.CreateDesigner(component, GetType(IRootDesigner))
            Else
                designer = TypeDescriptor.CreateDesigner(component, GetType(IDesigner))
            End If
            ' Mono's System.Design lacks the own designers of many controls (TextBox, Label ...):
            ' those get the ControlDesigner every control has.
            If designer Is Nothing AndAlso TypeOf component Is Control Then designer = New Global.System.Windows.Forms.Design.ControlDesigner
            If Not designer Is Nothing Then
                ' The designer is stored before Initialize, so GetDesigner and the filter methods
                ' below already find it while it initializes.
                mDesigners(component) = designer
                designer.Initialize(component)
            End If
            ' Once its designer has initialized, the picker is sited again under its real name in
            ' a new DesignSite.
            If TypeOf component Is DateTimePicker Then component.Site = New DesignSite(Me, component, name)
            RaiseEvent ComponentAdded(Me, New ComponentEventArgs(component))
        End Sub

        Public Sub Remove(ByVal component As IComponent) Implements IContainer.Remove
            ' Nothing, or a component the host does not hold, is ignored without raising any
            ' events.
            If component Is Nothing OrElse Not mComponents.Contains(component) Then Return
            RaiseEvent ComponentRemoving(Me, New ComponentEventArgs(component))
            Dim designer As IDesigner = GetDesigner(component)
            If Not designer Is Nothing Then
                ' The designer leaves the table before it is disposed, so the filter methods no
                ' longer reach it while it is being disposed.
                mDesigners.Remove(component)
                designer.Dispose()
            End If
            mComponents.Remove(component)
            ' The site is cleared before ComponentRemoved is raised, so handlers of that event see
            ' the component without a site.
            component.Site = Nothing
            ' The root is cleared after ComponentRemoved: the SelectionService then selects it.
            RaiseEvent ComponentRemoved(Me, New ComponentEventArgs(component))
            If component Is mRoot Then mRoot = Nothing
        End Sub

        ''' <summary>
        ''' Disposes the designers and removes every component, the root last.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' The loop walks backwards so that each Remove, which shortens the list, leaves the
            ' indices still to visit valid. The root, added first at index 0, is visited last.
            For i As Integer = mComponents.Count - 1 To 0 Step -1
                Remove(CType(mComponents(i), IComponent))
            Next
        End Sub
#End Region

#Region "IComponentChangeService"
        Public Sub OnComponentChanged(ByVal component As Object, ByVal member As MemberDescriptor, ByVal oldValue As Object, ByVal newValue As Object) Implements IComponentChangeService.OnComponentChanged
            ' Only raises the event; callers pair it with OnComponentChanging, and the host
            ' records nothing itself.
            RaiseEvent ComponentChanged(Me, New ComponentChangedEventArgs(component, member, oldValue, newValue))
        End Sub

        Public Sub OnComponentChanging(ByVal component As Object, ByVal member As MemberDescriptor) Implements IComponentChangeService.OnComponentChanging
            RaiseEvent ComponentChanging(Me, New ComponentChangingEventArgs(component, member))
        End Sub

        ''' <summary>
        ''' Called by DesignSite's Name setter after the new name is already stored.
        ''' </summary>
        Friend Sub OnComponentRename(ByVal component As Object, ByVal oldName As String, ByVal newName As String)
            RaiseEvent ComponentRename(Me, New ComponentRenameEventArgs(component, oldName, newName))
        End Sub
#End Region

#Region "ITypeDescriptorFilterService"
        ''' <summary>
        ''' A hosted component's attributes, events and properties pass through its designer's
        ''' filters, which add the design-time ones (such as a control's Locked).
        ''' </summary>
        Public Function FilterAttributes(ByVal component As IComponent, ByVal attributes As IDictionary) As Boolean Implements ITypeDescriptorFilterService.FilterAttributes
            Dim filter As IDesignerFilter = TryCast(GetDesigner(component), IDesignerFilter)
            ' Returning True tells the type descriptor it may cache the filtered result.
            ' Components without a filtering designer pass through unchanged.
            If filter Is Nothing Then Return True
            ' The designer's pre-filter adds or removes members and its post-filter then adjusts
            ' them, so the order of these two calls matters; the same order is used for events and
            ' properties.
            filter.PreFilterAttributes(attributes)
            filter.PostFilterAttributes(attributes)
            Return True
        End Function

        Public Function FilterEvents(ByVal component As IComponent, ByVal events As IDictionary) As Boolean Implements ITypeDescriptorFilterService.FilterEvents
            Dim filter As IDesignerFilter = TryCast(GetDesigner(component), IDesignerFilter)
            If filter Is Nothing Then Return True
            filter.PreFilterEvents(events)
            filter.PostFilterEvents(events)
            Return True
        End Function

        Public Function FilterProperties(ByVal component As IComponent, ByVal properties As IDictionary) As Boolean Implements ITypeDescriptorFilterService.FilterProperties
            Dim filter As IDesignerFilter = TryCast(GetDesigner(component), IDesignerFilter)
            If filter Is Nothing Then Return True
            filter.PreFilterProperties(properties)
            filter.PostFilterProperties(properties)
            Return True
        End Function
#End Region

        ''' <summary>
        ''' The site of a hosted component: always in design mode, named within the host, and
        ''' answering service requests from the host.
        ''' </summary>
        Private Class DesignSite
            Implements ISite

            Private mHost As DesignerHost
            Private mComponent As IComponent
            ''' <summary>
            ''' The site holds the name, so a component is renamed through its site.
            ''' </summary>
            Private mName As String

            Public Sub New(ByVal host As DesignerHost, ByVal component As IComponent, ByVal name As String)
                mHost = host
                mComponent = component
                mName = name
            End Sub

            Public ReadOnly Property Component() As IComponent Implements ISite.Component
                Get
                    Return mComponent
                End Get
            End Property

            Public ReadOnly Property Container() As IContainer Implements ISite.Container
                Get
                    Return mHost
                End Get
            End Property

            Public ReadOnly Property DesignMode() As Boolean Implements ISite.DesignMode
                Get
                    ' Every hosted component reports design mode, whether or not it is the root.
                    Return True
                End Get
            End Property

            Public Property Name() As String Implements ISite.Name
                Get
                    Return mName
                End Get
                Set(ByVal Value As String)
                    ' Setting the current name again is a no-op and raises no rename event.
                    If Value = mName Then Return
                    ' A name already in use throws before anything changes, so the old name stays
                    ' in effect.
                    If Not mHost.Components(Value) Is Nothing Then Throw New ArgumentException("A component named " & Value & " already exists.")
                    Dim oldName As String = mName
                    mName = Value
                    ' A control's own Name is kept the same as its site name, just as Add sets it.
                    If TypeOf mComponent Is Control Then CType(mComponent, Control).Name = Value
                    mHost.OnComponentRename(mComponent, oldName, Value)
                End Set
            End Property

            Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
                ' Service requests from a hosted component reach the host and, through it, the
                ' container given to the host's constructor.
                Return mHost.GetService(serviceType)
            End Function
        End Class
    End Class
End Namespace
