#Region " Imports "

Imports VelreLor.BusinessObject
Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.Windows.Forms.Search
Imports VelreLor.Windows.Forms.Design
Imports CSLA.Core
Imports System.ComponentModel

#End Region
#Region " Delegates "

''' <summary>
''' Parameterless callback type. A form keeps one in Caller and invokes it after a successful save.
''' Insert hands RefreshDataHandler to a child window as this callback, so saving the child reloads
''' this form's list.
''' </summary>
Public Delegate Sub RefreshCaller()

#End Region

Namespace Forms

''' <summary>
''' Base form that binds a business collection, given through DataSource, to the form's own
''' BindingContext and exposes the bound row as Current. Toolbar keys reach InvokeToolAction, which
''' routes them to navigation, edit mode, save, cancel, insert, delete and find. Initialize must run
''' first, because mobjApp and ObjectType are read by the layout, lookup, toolbar and reload code.
''' The form keeps IsDirtyChanged and CustomObjectError handlers on every business object in the
''' list. These are rewired whenever the collection is replaced or saved, and they drive the dirty
''' state shown on the toolbar.
''' </summary>
Public Class CXWinFormBase
    Inherits CXBaseForm
    Implements IDataForm

#Region " Methods "

    ' Child data forms opened from this form
    Private mDataForms As New ArrayList

    ''' <summary>
    ''' Returns the live list itself, so callers that add or remove entries change the form's own
    ''' tracking list.
    ''' </summary>
    Public ReadOnly Property DataFormChildren() As ArrayList
        Get
            Return mDataForms
        End Get
    End Property

    ''' <summary>
    ''' Nothing is ignored, but duplicates are not checked, so adding the same form twice stores it
    ''' twice.
    ''' </summary>
    Protected Sub AddDataFormChild(ByVal frm As Form)
        If Not frm Is Nothing Then
            mDataForms.Add(frm)
        End If
    End Sub

    ''' <summary>
    ''' ArrayList.Remove drops only the first matching entry and does nothing when the form is not
    ''' in the list.
    ''' </summary>
    Protected Friend Sub RemoveDataFormChild(ByVal frm As Form)
        mDataForms.Remove(frm)
    End Sub

    ''' <summary>
    ''' Builds the lookup domain for a field from a business object. When no row is current it
    ''' creates an empty instance of ObjectType through the app manager, so ObjectType and mobjApp
    ''' must already be set.
    ''' </summary>
    Public Function GetLookupDomain(ByVal objFld As CXField) As DataView
        Dim objDataObject As BusinessBaseDerived

        ' Use Current if available, otherwise a new object.
        ' This will return global lookup domains if
        ' Current is Null.
        If Not Current Is Nothing Then
            objDataObject = Current
        Else
            objDataObject = mobjApp.CreateObjectEx(ObjectType.Name)
        End If

        Return objFld.FieldLookupDomain(objDataObject)
    End Function

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Giving the form its own BindingContext means the positions read by Position, Current, BOF
    ''' and EOF are tracked for this form alone, rather than through a context inherited from a
    ''' parent control.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' Allow the designer to sync the
        ' dropdown comboboxes correctly.
        Me.BindingContext = New BindingContext()


    End Sub

#End Region

#Region " Properties "

    ''' <exclude/>
    <System.ComponentModel.Browsable(True)> Public Property SaveFormPosition() As Boolean
        Set(ByVal Value As Boolean)
            mblnSaveFormPosition = Value
        End Set
        Get
            Return mblnSaveFormPosition
        End Get
    End Property

    ''' <exclude/>
    Public Overrides ReadOnly Property GetToolbarService() As IToolbarService
        Get
            ' When mobjApp is Nothing the getter ends without a Return and yields Nothing, which
            ' is why every toolbar update checks for Nothing before use.
            If Not mobjApp Is Nothing Then
                Return mobjApp.ToolbarService
            End If
        End Get
    End Property

    ''' <exclude/>
    <System.ComponentModel.Browsable(False)> Protected Friend ReadOnly Property ObjectLayout() As CXObjectLay
        Get
            ' Looks up the layout entry by the business type's name, so it needs both mobjApp and
            ' ObjectType to be set.
            Return mobjApp.GetLayout.CXObjectLays(ObjectType.Name)
        End Get
    End Property

    Private mobjCaller As RefreshCaller = Nothing
    ''' <summary>
    ''' Read in the Load handler and in OnClosing. While False, window bounds are neither restored
    ''' nor written.
    ''' </summary>
    Private mblnSaveFormPosition As Boolean = False

    ''' <exclude/>
    <Browsable(False)> Public Property Caller() As RefreshCaller
        Get
            Return mobjCaller
        End Get
        Set(ByVal Value As RefreshCaller)
            mobjCaller = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts as an empty filter set. RefreshData passes it to the type's LoadList, and Find
    ''' replaces it with the search form's result.
    ''' </summary>
    Private mobjFilters As New VelreLor.BusinessObject.Filters.CXFilters

    ''' <exclude/>
    <Browsable(False)> Public Property Filters() As CXFilters
        Get
            Return mobjFilters
        End Get
        Set(ByVal Value As CXFilters)
            mobjFilters = Value
        End Set
    End Property

    Private mblnEditable As Boolean

    ''' <exclude/>
    <Browsable(False)> Public Overridable Property Editable() As Boolean
        Get
            Return mblnEditable
        End Get
        Set(ByVal Value As Boolean)
            ' The field is stored before the two updates because both read Editable. All three
            ' steps run even when the value is unchanged.
            mblnEditable = Value

            ' Update the enablement of the input fields
            UpdateControlEditStatus()

            ' Update the enablement of the toolbar buttons
            UpdateEditStatus()

            ' Raise the edit status change event
            RaiseEvent EditStatusChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Backing field for ObjectType. Its Name keys the layout, lookup, button-rule and
    ''' position-file lookups.
    ''' </summary>
    Private mCurrentType As Type

    ' Default value for current type
    <Browsable(False)> Public Property ObjectType() As Type
        Get
            Return mCurrentType
        End Get
        Set(ByVal Value As Type)
            mCurrentType = Value
        End Set
    End Property

    ''' <exclude/>
    <Browsable(False)> Public Overridable Property Position() As Integer
        Get
            ' Returns the current position in the data source
            If DataSource Is Nothing Then
                ' With no data source the getter returns 0, the same value as the first row, so
                ' callers cannot tell the two cases apart.
                Return 0
            Else
                Return Me.BindingContext(DataSource).Position
            End If
        End Get
        Set(ByVal Value As Integer)
            If DataSource Is Nothing Then
                ' With no data source the setter returns before the toolbar refresh and DataBind,
                ' so neither runs.
                Exit Property
            End If

            ' Check whether the data source has rows
            Dim blnHasRows As Boolean = CType(DataSource, IList).Count > 0

            ' Change to data segment
            With Me.BindingContext(DataSource)

                ' An empty list gets no position change and no OnCurrent event, but the navigation
                ' buttons and DataBind are still refreshed below.
                If blnHasRows Then
                    ' Set position. Set position will raise the data 
                    ' columns current changed event.

                    If Value >= 0 And Value <= (.Count - 1) Then
                        ' Position is within the data set so set it
                        .Position = Value
                    Else
                        ' Out-of-range values are clamped, not rejected. With 5 rows, a value of 9
                        ' steps down to 4; a value of -3 fails this test and the loop below raises
                        ' it to 0.
                        If Value > 0 Then
                            ' Position is after end of dataset so go to end
                            While Value > .Count - 1
                                Value -= 1
                            End While
                        End If

                        While Value < 0
                            Value += 1
                        End While

                        .Position = Value
                    End If
                End If

            End With

            ' Runs before OnCurrent so that handlers of that event already see toolbar states
            ' matching the new BOF and EOF.
            UpdateNavigationStatus()

            If blnHasRows Then
                RaiseEvent OnCurrent(Me, EventArgs.Empty)

                ' Root objects are always from Lookup
                If DataSource.GetType.IsSubclassOf(GetType(BusinessCollectionBaseDerived)) Then
                    With Current()
                        .LookupObject = mobjApp.GetLookup
                        .MarkAsRoot()
                    End With
                End If
            End If

            ' Update the controls and labels to the current object displayed
            DataBind()

        End Set
    End Property

    ''' <exclude/>
    <Browsable(False)> Public ReadOnly Property Current() As BusinessBaseDerived
        Get
            ' Current reads the binding position and indexes the list through Item, so it needs a
            ' data source and a valid position.
            If DataSource Is Nothing OrElse Me.BindingContext(DataSource).Position < 0 Then
                Return Nothing
            End If

            Return Me.Item(Me.BindingContext(DataSource).Position)
        End Get
    End Property

    ''' <summary>
    ''' Called from the Editable setter, before the toolbar is updated. The base body is empty so
    ''' derived forms can enable or disable their own input controls.
    ''' </summary>
    Protected Overridable Sub UpdateControlEditStatus()
        ' Update input control status. To be implemented
        ' by the deriving classes
    End Sub

    ''' <summary>
    ''' WithEvents makes the ListChanged handler detach from the old collection and attach to the
    ''' new one automatically whenever this field is reassigned.
    ''' </summary>
    Private WithEvents mobjDataSource As CSLA.Core.SortableCollectionBase

    ''' <exclude/>
    <Browsable(False)> Public Overridable Property DataSource() As CSLA.Core.SortableCollectionBase
        Get
            Return mobjDataSource
        End Get
        Set(ByVal Value As CSLA.Core.SortableCollectionBase)
            Try
                ' Handlers on the old rows are removed first, so objects from a replaced
                ' collection no longer raise dirty or error events into this form. Read-only
                ' collections are skipped because they never had handlers.
                If (Not mobjDataSource Is Nothing) AndAlso _
                   (mobjDataSource.GetType.IsSubclassOf(GetType(BusinessCollectionBaseDerived))) Then
                    Dim objBO As BusinessBaseDerived
                    For Each objBO In CType(mobjDataSource, BusinessCollectionBaseDerived)
                        RemoveHandler objBO.CustomObjectError, AddressOf BusinessObjectCustomError

                        ' Notify official events
                        RemoveHandler objBO.IsDirtyChanged, AddressOf BusinessObjectDirtyChanged
                    Next
                End If

                ' Set the new data source
                mobjDataSource = Value

                ' Hook up to new data source object
                If (Not mobjDataSource Is Nothing) AndAlso _
                   (mobjDataSource.GetType.IsSubclassOf(GetType(BusinessCollectionBaseDerived))) Then
                    ' The collection gets the application lookup before its rows are walked. Each
                    ' row is marked root and hooked for errors and dirty changes.
                    CType(mobjDataSource, BusinessCollectionBaseDerived).LookupObject = mobjApp.GetLookup
                    Dim objBO As BusinessBaseDerived
                    For Each objBO In CType(mobjDataSource, BusinessCollectionBaseDerived)
                        ' Roots are by definition not parents
                        objBO.MarkAsRoot()

                        ' Manage it here
                        AddHandler objBO.CustomObjectError, AddressOf BusinessObjectCustomError

                        ' Notify Official Events
                        AddHandler objBO.IsDirtyChanged, AddressOf BusinessObjectDirtyChanged
                    Next
                End If

                If Not mobjDataSource Is Nothing Then
                    ' The quick-launch bar is initialised only when a collection is actually
                    ' assigned. Clearing DataSource leaves it as it was.
                    CQ.Init()
                End If

            Catch ex As Exception
                ' Errors are reported through OnError, not rethrown. An error after the assignment
                ' above leaves the new collection in place, even if it is only partly hooked.
                RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "DataSource"))
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Applies the layout entry for ObjectType: the caption from CaptionText, then the icon. A
    ''' style bitmap wins over StyleIcon, and its magenta pixels are made transparent before it is
    ''' turned into an icon handle.
    ''' </summary>
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    Public Overridable Sub Format()
        Dim lay As VelreLor.UserInterface.Layout.CXLayoutFile = mobjApp.GetLayout
        Dim objLay As VelreLor.UserInterface.Layout.CXObjectLay = lay.CXObjectLays(Me.ObjectType.Name)

        Me.Text = CaptionText

        ' Load the style for this form.
        Dim s As CXFormatStyle = objLay.FormatStyle
        If Not s Is Nothing Then
            ' See what icon we need to load.
            Dim bmp As Bitmap = s.StyleBMPIcon

            If Not bmp Is Nothing Then
                bmp.MakeTransparent(Color.Magenta)
                Dim hIcon As IntPtr = bmp.GetHicon
                Dim ico As Icon = Icon.FromHandle(hIcon)
                Me.Icon = CType(ico.Clone(), Icon)
                ico.Dispose()
                DestroyIcon(hIcon)
            Else
                If Not s.StyleIcon Is Nothing Then
                    Me.Icon = s.StyleIcon
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The getter has no Return, so the base caption is Nothing. The property is overridable so
    ''' derived forms can supply their own caption.
    ''' </summary>
    Protected Overridable ReadOnly Property CaptionText() As String
        Get

        End Get
    End Property

    ''' <summary>
    ''' Single point that refreshes the dirty state. It is called by the business object handlers,
    ''' after a save and after a cancel. Disabling the quick-launch bar while dirty stops the user
    ''' from switching record sets with unsaved edits; the Dirty event is raised last, once the
    ''' toolbar is current.
    ''' </summary>
    Protected Friend Overridable Sub IsDirtyChanged() Implements IDataForm.IsDirtyChanged
        ' Update toolbar button status
        UpdateDirtyStatus()

        ' In case the selected row changes to this dirty row now
        CQ.Enabled = Not IsDirty
        ' raise an official dirty event
        RaiseEvent Dirty(Me, EventArgs.Empty)
    End Sub

    Protected Sub IsOnError(ByVal sender As Object, ByVal e As FormExceptionEventArgs)
        ' Re-raises an error from elsewhere under the caller's sender, so consumers of OnError see
        ' the original source.
        RaiseEvent OnError(sender, e)
    End Sub

    ''' <exclude/>
    <Browsable(False)> Public Overridable ReadOnly Property IsDirty() As Boolean
        Get
            If DataSource Is Nothing Then
                Return False
            End If

            ' Readonly collections cannot be dirty
            If DataSource.GetType.IsSubclassOf(GetType(ReadOnlyCollectionBaseDerived)) Then
                ' Read-only collections are never dirty. Any other collection is assumed to be a
                ' BusinessCollectionBaseDerived, and the cast below relies on that.
                Return False
            End If

            Return (CType(DataSource, BusinessCollectionBaseDerived)).IsDirty
        End Get
    End Property

    ''' <summary>
    ''' Save sequence: remember the position, detach the row handlers, ApplyEdit then Save on the
    ''' collection, reattach the handlers, refresh dirty state, restore the position, notify the
    ''' caller, then ask each related lookup to refresh its child results. Failures are reported
    ''' through OnError, and the handlers are reattached so the rows stay tracked.
    ''' </summary>
    Public Overridable Sub AcceptChanges()
        Dim objBO As CSLA.BusinessBase

        ' Readonly collections cannot be modified
        If DataSource.GetType.IsSubclassOf(GetType(ReadOnlyCollectionBaseDerived)) Then
            ' DataSource is dereferenced here, so it must not be Nothing when saving.
            Exit Sub
        End If

        Dim intPos As Integer

        Try
            ' Save current position and value
            intPos = Position

            ' Remove this handler, not needed anymore, as data is invalid
            ' Do this for ALL objects in the collection
            If Not mobjDataSource Is Nothing Then
                ' Detaching for the duration of ApplyEdit and Save keeps events raised during the
                ' save from re-entering IsDirtyChanged or OnError halfway through.
                For Each objBO In CType(mobjDataSource, BusinessCollectionBaseDerived)
                    RemoveHandler objBO.CustomObjectError, AddressOf BusinessObjectCustomError

                    ' Notify official events
                    RemoveHandler objBO.IsDirtyChanged, AddressOf BusinessObjectDirtyChanged
                Next
            End If

            ' The return value of Save is not used, so the form keeps the same collection instance
            ' it had before the save.
            CType(mobjDataSource, BusinessCollectionBaseDerived).ApplyEdit()
            CType(mobjDataSource, BusinessCollectionBaseDerived).Save()

            ' Add this handler as data is valid again
            For Each objBO In CType(mobjDataSource, BusinessCollectionBaseDerived)
                ' Handlers are reattached before IsDirtyChanged runs below, so the refreshed
                ' toolbar and later edits are tracked again.
                AddHandler objBO.CustomObjectError, AddressOf BusinessObjectCustomError

                AddHandler objBO.IsDirtyChanged, AddressOf BusinessObjectDirtyChanged

            Next

            ' Make sure controls get updated
            IsDirtyChanged()

            ' Restore position
            Position = intPos

            ' Invoke the caller (to update the master grid or others)
            If Not Caller Is Nothing Then
                ' Typically the parent form's RefreshDataHandler, passed in by Insert, so the
                ' parent list reloads and shows the saved row.
                Caller.Invoke()
            End If

            ' Update filters general call type
            Dim objPrm(1) As Object
            ' Declaring objPrm(1) gives two slots in VB, indices 0 and 1: the call type and an
            ' empty second argument.
            objPrm(0) = CXLookupCallTypeConstants.luUpdateChildResults
            objPrm(1) = Nothing

            ' Call each related lookup method
            Dim strLookup As String

            ' Each name is called by reflection as a method on the application lookup object with
            ' the two arguments above. A name with no matching method throws into the general
            ' catch, after the save has already completed.
            For Each strLookup In ObjectLayout.RelatedLookupNames
                ReflectionHelper.CallMethod(mobjApp.GetLookup(), strLookup, objPrm)
            Next

        Catch excValid As CSLA.ValidationException
            ' Broken rule exception
            ' set the error message here
            ' and move on to Current's message string.
            Dim excMessage As New CSLA.ValidationException("The following rules are broken:" & vbNewLine & Current.GetBrokenRulesString)

            ' throw the user defined message
            RaiseEvent OnError(Me, New FormExceptionEventArgs(excMessage, Me.GetType, "AcceptChanges"))

            ' Activate this handler again, not possible without changing data or canceling
            ' changes
            For Each objBO In mobjDataSource
                ' Handlers are restored so the rows keep reporting dirty changes while the user
                ' corrects them or cancels.
                AddHandler objBO.CustomObjectError, AddressOf BusinessObjectCustomError

                AddHandler objBO.IsDirtyChanged, AddressOf BusinessObjectDirtyChanged

            Next

        Catch ex As System.Exception
            ' throw the orginal message
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "AcceptChanges"))

            ' Activate this handler again, not possible without changing data or canceling
            ' changes
            For Each objBO In mobjDataSource
                RemoveHandler objBO.CustomObjectError, AddressOf BusinessObjectCustomError
                AddHandler objBO.CustomObjectError, AddressOf BusinessObjectCustomError

                RemoveHandler objBO.IsDirtyChanged, AddressOf BusinessObjectDirtyChanged
                AddHandler objBO.IsDirtyChanged, AddressOf BusinessObjectDirtyChanged

            Next

        End Try

    End Sub

    ''' <summary>
    ''' Rolls the collection back with CancelEdit, refreshes the dirty state and toolbar, then
    ''' restores the old position. The Position setter clamps it if the row count changed, for
    ''' example from 4 rows back to 3 with position 3 becoming 2.
    ''' </summary>
    Public Overridable Sub CancelChanges()
        ' Undoes the modifications on the edited object
        Try
            ' Readonly collections do not support editing either
            If DataSource.GetType.IsSubclassOf(GetType(ReadOnlyCollectionBaseDerived)) Then
                Exit Sub
            End If

            ' Save current position and value
            Dim intPos As Integer = Position

            ' Casting assumes an editable business collection, which the read-only check above
            ' ensures.
            CType(DataSource, BusinessCollectionBaseDerived).CancelEdit()

            ' Make sure framework gets updated
            IsDirtyChanged()

            ' Restore position and current
            Position = intPos

        Catch ex As System.Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "CancelChanges"))
        End Try
    End Sub

    ''' <summary>
    ''' Called at the end of every Position assignment. The base body is empty, so controls only
    ''' follow the current row in derived forms that override it.
    ''' </summary>
    Public Overridable Sub DataBind()
        ' Rebind controls to new data object. This most be executed
        ' by the implementation (i.e. form based on where the modifications
        ' need to be in the controls placed on the form real estate
    End Sub

    ''' <exclude/>
    Protected Overridable Sub RefreshDataHandler()
        ' Has the RefreshCaller signature so it can be handed to child forms as a callback. The
        ' Boolean result of RefreshData is ignored.
        RefreshData()
    End Sub

    ''' <exclude/>
    Public Overridable Function RefreshData(Optional ByVal blnResetRowPointer As Boolean = False) As Boolean
        Try
            ' Save current position and value
            Dim intPos As Integer = Me.Position

            ' List objects are always from Lookup
            DataSource = ReflectionHelper.CallStaticMethod(ObjectType, "LoadList", Filters, 0)

            ' Restore position
            If blnResetRowPointer Then
                Position = 0
            Else
                ' The old index is reused on the new list and clamped by the Position setter. A
                ' form on row 7 that reloads to 3 rows ends on row 2.
                Position = intPos
            End If


            Return True

        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "RefreshData"))
        End Try
    End Function

    Protected Overridable Function FormPositionFileName() As String
        Try
            ' Gives one settings file per form and business type, beside the executable, for
            ' example "App.exe.OrderForm_Order.windows". If reading ObjectType.Name throws, the
            ' catch drops the type part.
            Return Application.ExecutablePath & "." & Me.Name & "_" & Me.ObjectType.Name & ".windows"
        Catch
            Return Application.ExecutablePath & "." & Me.Name & ".windows"
        End Try
    End Function

    Protected Overridable ReadOnly Property ShowQuickLaunch() As Boolean
        Get
            ' Without an app manager the quick-launch bar is shown. Otherwise the layout decides,
            ' and the Load handler applies the result.
            If mobjApp Is Nothing Then
                Return True
            Else
                Return mobjApp.GetLayout.ShowQuickLaunch
            End If
        End Get
    End Property

    ''' <exclude/>
    Protected Function NewObjectData(ByVal objData As BusinessCollectionBaseDerived, Optional ByVal IsNewChild As Boolean = False) As BusinessCollectionBaseDerived
        Try
            Dim objBO As BusinessBaseDerived

            objBO = ReflectionHelper.CallStaticMethod(objData.BusinessType, "New" & objData.BusinessType.Name)

            ' Can we access the property of the object that
            ' signals that it is a new child. At this moment in time
            ' it could be HasParent.
            ' This property will identify that we are using the object
            ' for lookup purposes, otherwise we will make it a root object
            ' and allow additional functions to be invoked that may
            ' exist with the class objects.

            If IsNewChild Then
                ' Copy the Key Column(s) of "parent" object to the new child class(es)
                objBO.FillWithParentKeys(Me.Current)
            End If

            ' Expected Behavior
            ' Standard Rad Control behavior is to
            ' create a NEW version of the support
            ' object. This new object should automatically
            ' be assigned to the datasource of the
            ' collection.  
            ' objBO is no longer needed.
            Return ReflectionHelper.CallStaticMethod(objBO.GetType, "LoadListFromObj", objBO, CInt(CXLookupCallTypeConstants.luNewChildFromDetail))

        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "NewObjectData"))
        End Try
    End Function

    ''' <summary>
    ''' Hooked to every row's IsDirtyChanged. Overridable so derived forms can add work around the
    ''' shared dirty refresh.
    ''' </summary>
    Protected Overridable Sub BusinessObjectDirtyChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Register dirty status of changes
        IsDirtyChanged()

    End Sub

    ''(error) event handler
    Protected Sub BusinessObjectCustomError(ByVal sender As Object, ByVal e As CSLA.Core.CustomObjectErrorEventArgs)
        ' The business object that raised the error is kept as sender, and its CustomErr exception
        ' is wrapped for OnError.
        RaiseEvent OnError(sender, New FormExceptionEventArgs(e.CustomErr, Me.GetType, "BusinessObjectCustomError"))
    End Sub

    ''' <summary>
    ''' A list holding exactly one new object opens in edit mode, as with the single-object
    ''' collection built by Insert. Lists of any other size, or a single saved object, open in
    ''' browse mode.
    ''' </summary>
    Private Function StartupEditStatus() As Boolean
        ' If dataSource contains a single Object, which is new, then default to EditMode.
        ' Else return Browse Mode.

        If DataSource.Count = 1 Then
            Dim objBO As CSLA.BusinessBase
            objBO = Me(0)

            If objBO.IsNew Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Protected Sub LoadLayout()
        ' The setting text is converted to Boolean implicitly, so the key must hold a value VB can
        ' convert, such as True or False.
        If System.Configuration.ConfigurationSettings.AppSettings("FormLayoutActive") Then
            ' If we have retrieved layout stored in database, we need to move the controls to their correct place.
            ' NB! This will not fix bug of multiple "event handlers" created when controls are moved!
            Design.FormDesigner.LoadLayout(Me, mobjApp.IsRootDelegate)
        End If
    End Sub

    ''' <summary>
    ''' ObjectType and mobjApp are set first because Find, RefreshData and Format all read them.
    ''' Data comes either from the search dialog or from a load with the given filters, then the
    ''' caption, edit mode, quick-launch state and toolbar are applied. It returns False when the
    ''' search is cancelled or the load fails, and also after an exception, which is reported
    ''' through OnError.
    ''' </summary>
    Public Overridable Function Initialize(ByVal objApp As IWindowsAppManager, ByVal currentType As System.Type, Optional ByVal objFilters As CXFilters = Nothing, Optional ByVal blnFind As Boolean = False) As Boolean Implements IDataForm.Initialize
        ' Sets the object type that will be manipulated
        Try
            ObjectType = currentType
            mobjApp = objApp
            ' Set the filters object so that when need to sort the CXDataGrid
            ' we can invoke refresh from the form that contains the CXDataGrid. If
            ' we do not pass the filter object, we will not have direct access to
            ' the filters at that point in code.
            If blnFind Then
                ' Find replaces Filters itself, so any objFilters passed in are not used on this
                ' path.
                If Find() Then
                    Format()
                    Editable = StartupEditStatus()
                    CQ.Enabled = Not IsDirty
                    UpdateDirtyStatus()
                    Return True
                Else
                    Return False
                End If
            Else
                If Not objFilters Is Nothing Then
                    Filters = objFilters
                End If

                If RefreshData(True) Then
                    Format()
                    Editable = StartupEditStatus()
                    CQ.Enabled = Not IsDirty
                    UpdateDirtyStatus()
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "Initialize"))
        End Try
    End Function

    ''' <summary>
    ''' Displays a collection that is already loaded, without calling LoadList. The business type is
    ''' taken from the collection, and the start position is clamped by the Position setter.
    ''' </summary>
    Public Overridable Function Initialize(ByVal objApp As IWindowsAppManager, ByVal objDataObject As BusinessCollectionBaseDerived, Optional ByVal objFilters As VelreLor.BusinessObject.Filters.CXFilters = Nothing, Optional ByVal intPos As Integer = 0) As Boolean
        ' This signature will take a previously filled collection of objects and display data to the user on the
        ' form.

        Try

            mobjApp = objApp

            If Not objFilters Is Nothing Then
                Filters = objFilters
            End If

            ' Set object type to the BusinessClass to use
            ObjectType = objDataObject.BusinessType

            ' Fill grid
            DataSource = objDataObject

            ' Position is set before Format, so DataBind and OnCurrent run before the caption and
            ' icon are applied.
            Position = intPos
            Format()
            Editable = StartupEditStatus()
            CQ.Enabled = Not IsDirty
            UpdateDirtyStatus()

            Return True
        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "Initialize"))
        End Try
    End Function

    ''' <summary>
    ''' Every move goes through the Position setter, so toolbar refresh, OnCurrent and DataBind
    ''' follow each one. Next and Prev test the binding bounds first, so pressing Next on the last
    ''' row does nothing.
    ''' </summary>
    Public Sub Navigate(ByVal NavigationType As CXRecordNavigation, Optional ByVal intPos As Integer = 0) Implements IDataForm.Navigate
        ' Clicking a record navigation button will signal NavigationType

        Try
            Select Case NavigationType
                Case CXRecordNavigation.rnFirst
                    Position = 0
                Case CXRecordNavigation.rnLast
                    ' On an empty list this asks for position -1, which the setter ignores because
                    ' there are no rows.
                    With Me.BindingContext(DataSource)
                        ' Set position is valid here
                        Position = .Count - 1
                    End With
                Case CXRecordNavigation.rnNext
                    With Me.BindingContext(DataSource)
                        If .Position < .Count - 1 Then
                            Position = Position + 1
                        End If
                    End With
                Case CXRecordNavigation.rnPrev
                    With Me.BindingContext(DataSource)
                        If .Position > 0 Then
                            Position = Position - 1
                        End If
                    End With
                Case CXRecordNavigation.rnPosition
                    Position = intPos
            End Select
        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "Navigate"))
        End Try
    End Sub

    ''' <summary>
    ''' Removes only the current row, through the IList interface, and it relies on DataSource being
    ''' set.
    ''' </summary>
    Public Overridable Sub Delete() Implements IDataForm.Delete
        ' Delete the row(s) selected
        CType(DataSource, IList).Remove(Current)
    End Sub

    ''' <summary>
    ''' A new record is not added to this list. A one-object collection is built and opened in a
    ''' standalone form with RefreshDataHandler as its caller, then switched straight to edit mode
    ''' and tracked as a child. Saving there reloads this form's data.
    ''' </summary>
    Public Overridable Sub Insert() Implements IDataForm.Insert
        ' Insert a new object. This will create the new object,
        ' display the data to the interface. The object is not
        ' stored in the database at this time. (Deferred process)
        If DataSource.GetType.IsSubclassOf(GetType(ReadOnlyCollectionBaseDerived)) Then
            Exit Sub
        End If

        Dim frm As CXWinFormBase
        Dim newobjData As CSLA.BusinessCollectionBase

        ' Create object and hook to interface
        newobjData = NewObjectData(DataSource, False)
        If Not newobjData Is Nothing Then
            ' LoadForm's result is cast to CXDataForm. A Nothing result skips the edit switch and
            ' the tracking.
            frm = CType(mobjApp.LoadForm(newobjData, 0, Nothing, AddressOf RefreshDataHandler, CXDataForm.CXDataFormType.cdfStandalone, Me, False), CXDataForm)

            If Not frm Is Nothing Then

                'Go directly to edit.
                CType(frm, IToolbarHost).InvokeToolAction("Edit", True, Nothing)

                AddDataFormChild(frm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Position 0 or below counts as the first row, so both an empty list and a missing data source
    ''' report BOF.
    ''' </summary>
    Public ReadOnly Property BOF() As Boolean Implements IDataForm.BOF
        Get
            ' Test to see if on first row in collection
            If DataSource Is Nothing Then
                Return True
            End If

            If Me.Position > 0 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property EOF() As Boolean Implements IDataForm.EOF
        Get
            ' Test to see if on last row in collection
            If Not DataSource Is Nothing Then
                ' With a single row, Position 0 equals Count - 1, so BOF and EOF are both True and
                ' all four navigation buttons are disabled.
                If Me.Position >= (Me.BindingContext(DataSource).Count - 1) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        End Get
    End Property

    ' This will come from the toolbar
    Public Overridable Sub Edit()
    End Sub

    ''' <summary>
    ''' Base forms have no report viewer. Derived forms may return one.
    ''' </summary>
    Public Overridable ReadOnly Property ReportViewer() As Object
        Get
            Return Nothing
        End Get
    End Property

#Region " Searching "

    ''' <summary>
    ''' Rows added after the collection was assigned get no handlers from the DataSource setter.
    ''' This hook adds IsDirtyChanged for them so their edits still mark the form dirty.
    ''' </summary>
    Private Sub mobjDataSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles mobjDataSource.ListChanged
        ' If a new object is added, hook its changed event
        If e.ListChangedType = ListChangedType.ItemAdded Then
            Try
                AddHandler Me.Item(e.NewIndex).IsDirtyChanged, AddressOf BusinessObjectDirtyChanged
            Catch ex As Exception
                RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "mobjDataSource_ListChanged"))
            End Try
        End If
    End Sub

    ''' <summary>
    ''' IndexerName sets the metadata name of this default property. Me(i) casts list row i to
    ''' BusinessBaseDerived, so every row must derive from it.
    ''' </summary>
    <System.Runtime.CompilerServices.IndexerName("DataItem")> _
    Protected Default Property Item(ByVal Index As Integer) As BusinessBaseDerived
        Get
            ' Returns the object at row specified
            Return CType(CType(DataSource, IList)(Index), BusinessBaseDerived)
        End Get
        Set(ByVal Value As BusinessBaseDerived)
            ' Replaces an object with a new value
            ' should we replace the object in the collection?
            CType(DataSource, IList)(Index) = Value
        End Set
    End Property

#End Region

#Region " Action "

    ''' <exclude/>
    Protected Friend Overrides Function InvokeToolAction(ByVal ToolKey As String, Optional ByVal Pushed As Boolean = False, Optional ByVal CustomArgs As Object = Nothing) As Boolean
        ' This method gets called when a tool button is clicked in the toolbar
        Try
            ' Returns True for any key handled here and False for unknown keys. An exception in a
            ' handler is reported through OnError and the function then returns the default False.
            Select Case ToolKey
                Case CXWinFormBase.BK_FIND
                    ' Creates the new object filters
                    Find()
                Case CXWinFormBase.BK_FIRST
                    Navigate(CXRecordNavigation.rnFirst, 0)
                Case CXWinFormBase.BK_PREVIOUS
                    Navigate(CXRecordNavigation.rnPrev, 0)
                Case CXWinFormBase.BK_NEXT
                    Navigate(CXRecordNavigation.rnNext, 0)
                Case CXWinFormBase.BK_LAST
                    Navigate(CXRecordNavigation.rnLast, 0)
                Case CXWinFormBase.BK_NEW
                    ' Create a new object and display its data
                    Insert()
                Case CXWinFormBase.BK_BROWSE
                    If Not GetToolbarService Is Nothing Then
                        ' The Browse and Edit buttons act as a pair, so pressing one sets the
                        ' other's pushed state to the opposite.
                        GetToolbarService.SetButtonPushed(CXWinFormBase.BK_EDIT, Not Pushed)
                    End If
                    Editable = False
                Case CXWinFormBase.BK_EDIT
                    If Not GetToolbarService Is Nothing Then
                        GetToolbarService.SetButtonPushed(CXWinFormBase.BK_BROWSE, Not Pushed)
                    End If
                    Editable = True
                Case CXWinFormBase.BK_CANCEL
                    CancelChanges()
                Case CXWinFormBase.BK_SAVE
                    AcceptChanges()
                Case CXWinFormBase.BK_CLOSE
                    Close()
                Case CXWinFormBase.BK_REFRESH
                    ' Refresh the data set. Use FIND filter object to
                    ' manage the number of occurrences we need to
                    ' refresh. This will include all rows of the filter
                    ' object.
                    RefreshData()
                Case CXWinFormBase.BK_DELETE
                    Delete()
                Case CXWinFormBase.BK_FORM
                    Edit()
                Case CXWinFormBase.BK_ADDROW
                    ' The three row actions cast the form to IMasterDetailForm. A form that does
                    ' not implement it throws here, and the error reaches OnError through the
                    ' catch.
                    CType(Me, IMasterDetailForm).InsertChild()
                Case CXWinFormBase.BK_EDITROW
                    CType(Me, IMasterDetailForm).EditChild()
                Case CXWinFormBase.BK_DELETEROW
                    CType(Me, IMasterDetailForm).DeleteChild()
                Case CXWinFormBase.BK_DESIGN
                    Dim objFrmDesign As VelreLor.Windows.Forms.Design.FormDesigner

                    ' Opens the layout designer for this form as a non-modal MDI child of the app
                    ' manager.
                    objFrmDesign = New FormDesigner
                    objFrmDesign.ShowDesign(Me, mobjApp)
                    objFrmDesign.MdiParent = mobjApp
                    objFrmDesign.Show()
                Case CXWinFormBase.BK_PRINT
                    If Not mobjApp.PrintService Is Nothing Then
                        mobjApp.PrintService.PrintForm(Me, Nothing)
                    End If

                Case Else
                    Return False
            End Select

            Return True
        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "InvokeToolAction"))
        End Try
    End Function

    ''' <summary>
    ''' Runs only once the toolbar service has started. Save and Cancel need unsaved changes;
    ''' Browse, Edit and New need none; Delete needs a clean list in edit mode. Each button also
    ''' requires that the layout enables it for this business type.
    ''' </summary>
    Protected Overrides Sub UpdateDirtyStatus()
        ' Do we have a toolbar service to manage?
        If Not mToolbarServiceStarted Then
            Exit Sub
        End If

        ' Yes, go ahead and update toolbar status
        If Not GetToolbarService() Is Nothing Then
            With GetToolbarService()
                ' Enable actions based on dirty state and if new or
                ' edit is current.
                .SetButtonEnabled(CXWinFormBase.BK_SAVE, IsDirty AndAlso Not IsButtonDisabled(CXWinFormBase.BK_SAVE))
                .SetButtonEnabled(CXWinFormBase.BK_CANCEL, IsDirty AndAlso Not IsButtonDisabled(CXWinFormBase.BK_CANCEL))
                .SetButtonEnabled(CXWinFormBase.BK_BROWSE, Not IsDirty AndAlso Not IsButtonDisabled(CXWinFormBase.BK_BROWSE))
                .SetButtonEnabled(CXWinFormBase.BK_EDIT, Not IsDirty AndAlso Not IsButtonDisabled(CXWinFormBase.BK_EDIT))
                ' Should we be able to Create or Delete dirty instances?
                ' if No then make sure current data (if not new) has been 
                ' saved before allowing creation of additional data 
                ' Prevent duplicate rows from being added
                ' to grid (i.e. data collection).
                ' Need to make calls here (due to form Inherits and override) instead of 
                ' containing it to Form_Dirty proc 
                ' alone.

                ' Case add New Button
                .SetButtonEnabled(CXWinFormBase.BK_NEW, Not IsDirty AndAlso Not IsButtonDisabled(CXWinFormBase.BK_NEW))
                ' When adding a new item to the toolbar (button)
                ' Make sure value in table matches the edit status change event
                .SetButtonEnabled(CXWinFormBase.BK_DELETE, (Not IsDirty And Editable) AndAlso Not IsButtonDisabled(CXWinFormBase.BK_DELETE))

                ' Update navigation buttons status
                ' Do not allow the use of row navigation
                ' if current row is dirty
                UpdateNavigationStatus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Sets the Browse and Edit pushed states and the enablement of the other buttons according to
    ''' Editable. Whichever branch runs, the visibility of the three row buttons comes from the
    ''' layout's visibility rules for this business type.
    ''' </summary>
    Protected Overrides Sub UpdateEditStatus()
        ' Do we have a toolbar service to manage?
        If Not mToolbarServiceStarted Then
            Exit Sub
        End If

        ' Yes, go ahead and update toolbar status
        If Not GetToolbarService Is Nothing Then

            With GetToolbarService
                If Editable Then
                    ' Push Toggle Objects
                    .SetButtonPushed(CXWinFormBase.BK_BROWSE, 0 And Not IsButtonDisabled(CXWinFormBase.BK_BROWSE))
                    .SetButtonPushed(CXWinFormBase.BK_EDIT, 1 And Not IsButtonDisabled(CXWinFormBase.BK_EDIT))

                    ' Clear Other Objects
                    .SetButtonEnabled(CXWinFormBase.BK_REFRESH, 0 And Not IsButtonDisabled(CXWinFormBase.BK_REFRESH))
                    .SetButtonEnabled(CXWinFormBase.BK_FIND, 0 And Not IsButtonDisabled(CXWinFormBase.BK_FIND))
                    .SetButtonEnabled(CXWinFormBase.BK_FORM, 0 And Not IsButtonDisabled(CXWinFormBase.BK_FORM))

                    ' Determine New & Delete Objects
                    .SetButtonEnabled(CXWinFormBase.BK_NEW, (Not IsDirty And Not IsButtonDisabled(CXWinFormBase.BK_NEW)))
                    .SetButtonEnabled(CXWinFormBase.BK_DELETE, (Not IsDirty And Not IsButtonDisabled(CXWinFormBase.BK_DELETE)))

                    ' MasterDetail Functionality
                    .SetButtonEnabled(CXWinFormBase.BK_ADDROW, 1 And Not IsButtonDisabled(CXWinFormBase.BK_ADDROW))
                    .SetButtonEnabled(CXWinFormBase.BK_EDITROW, 1 And Not IsButtonDisabled(CXWinFormBase.BK_EDITROW))
                    .SetButtonEnabled(CXWinFormBase.BK_DELETEROW, 1 And Not IsButtonDisabled(CXWinFormBase.BK_DELETEROW))
                Else
                    ' Push Toggle Objects
                    .SetButtonPushed(CXWinFormBase.BK_BROWSE, 1 And Not IsButtonDisabled(CXWinFormBase.BK_BROWSE))
                    .SetButtonPushed(CXWinFormBase.BK_EDIT, 0 And Not IsButtonDisabled(CXWinFormBase.BK_EDIT))

                    ' Enable Other Objects
                    .SetButtonEnabled(CXWinFormBase.BK_REFRESH, 1 And Not IsButtonDisabled(CXWinFormBase.BK_REFRESH))
                    .SetButtonEnabled(CXWinFormBase.BK_FIND, 1 And Not IsButtonDisabled(CXWinFormBase.BK_FIND))
                    .SetButtonEnabled(CXWinFormBase.BK_FORM, 1 And Not IsButtonDisabled(CXWinFormBase.BK_FORM))

                    ' Determine New & Delete Objects
                    .SetButtonEnabled(CXWinFormBase.BK_NEW, 1 And Not IsButtonDisabled(CXWinFormBase.BK_NEW))
                    .SetButtonEnabled(CXWinFormBase.BK_DELETE, 0 And Not IsButtonDisabled(CXWinFormBase.BK_DELETE))

                    ' MasterDetail Functionality
                    .SetButtonEnabled(CXWinFormBase.BK_ADDROW, 0 And Not IsButtonDisabled(CXWinFormBase.BK_ADDROW))
                    .SetButtonEnabled(CXWinFormBase.BK_EDITROW, 0 And Not IsButtonDisabled(CXWinFormBase.BK_EDITROW))
                    .SetButtonEnabled(CXWinFormBase.BK_DELETEROW, 0 And Not IsButtonDisabled(CXWinFormBase.BK_DELETEROW))

                End If

                ' Set visibility of objects from parameter
                .SetButtonVisibility(CXWinFormBase.BK_ADDROW, Not IsButtonHidden(CXWinFormBase.BK_ADDROW))
                .SetButtonVisibility(CXWinFormBase.BK_EDITROW, Not IsButtonHidden(CXWinFormBase.BK_EDITROW))
                .SetButtonVisibility(CXWinFormBase.BK_DELETEROW, Not IsButtonHidden(CXWinFormBase.BK_DELETEROW))

            End With
        End If
    End Sub

    ''' <summary>
    ''' First and Previous need a row before the current one, and Last and Next need a row after it.
    ''' All four are blocked while there are unsaved changes. For example, row 0 of 3 with no
    ''' changes disables First and Previous and enables Next and Last.
    ''' </summary>
    Protected Overrides Sub UpdateNavigationStatus()
        ' Do we have a toolbar service to manage?
        If Not mToolbarServiceStarted Then
            Exit Sub
        End If

        ' Yes, go ahead and update toolbar status
        If Not GetToolbarService Is Nothing Then
            ' Determine current position of record navigation
            ' buttons. Do not allow user to go to a prior row
            ' or next row until record is saved. Even if record is 
            ' new.
            With Me.GetToolbarService()
                .SetButtonEnabled(CXWinFormBase.BK_FIRST, Not Me.BOF And Not Me.IsDirty And Not IsButtonDisabled(CXWinFormBase.BK_FIRST))
                .SetButtonEnabled(CXWinFormBase.BK_LAST, Not Me.EOF And Not Me.IsDirty And Not IsButtonDisabled(CXWinFormBase.BK_LAST))
                .SetButtonEnabled(CXWinFormBase.BK_PREVIOUS, Not Me.BOF And Not Me.IsDirty And Not IsButtonDisabled(CXWinFormBase.BK_PREVIOUS))
                .SetButtonEnabled(CXWinFormBase.BK_NEXT, Not Me.EOF And Not Me.IsDirty And Not IsButtonDisabled(CXWinFormBase.BK_NEXT))
            End With
        End If
    End Sub
    ''' <summary>
    ''' Base forms accept every tool action.
    ''' </summary>
    Protected Overrides Function BeforeInvokeToolAction(ByVal ToolKey As String, Optional ByVal Pushed As Boolean = False, Optional ByVal CustomArgs As Object = Nothing) As Boolean
        ' To be implemented by deriving classes to validate Tool Action
        Return True
    End Function

    ''' <summary>
    ''' A button counts as disabled unless the layout defines it and lists this business type among
    ''' its enabled objects. Any exception, such as a missing app manager or type, also makes it
    ''' disabled.
    ''' </summary>
    Protected Overrides Function IsButtonDisabled(ByVal ToolKey As String) As Boolean
        ' To be implemented by deriving classes to specify which buttons
        ' should be disabled by default for a certain type of data interface

        Dim objCXTB As VelreLor.UserInterface.Layout.CXTButton

        Try

            objCXTB = mobjApp.GetLayout.TButtons(ToolKey)
            If objCXTB Is Nothing Then
                Return True
            End If

            Return objCXTB.EnabledObjects(ObjectType.Name) Is Nothing
        Catch
            Return True
        End Try

    End Function

    ''' <summary>
    ''' Same rule as IsButtonDisabled, but checked against the layout's visible objects. An
    ''' undefined button or any exception hides it.
    ''' </summary>
    Protected Overrides Function IsButtonHidden(ByVal ToolKey As String) As Boolean

        Dim objCXTB As VelreLor.UserInterface.Layout.CXTButton
        Try
            objCXTB = mobjApp.GetLayout.TButtons(ToolKey)
            If objCXTB Is Nothing Then
                Return True
            End If

            Return objCXTB.VisibleObjects(ObjectType.Name) Is Nothing
        Catch
            Return True
        End Try

    End Function

#End Region

#Region " Events "

    ''' <summary>
    ''' Saved bounds are applied only when both width and height are non-zero; otherwise the
    ''' designer size stays. Any error is swallowed, and because the quick-launch setup sits in the
    ''' same Try, a failure while restoring also skips it.
    ''' </summary>
    Private Sub CXWinFormBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' CXFormBase_Load(sender, e) is needed by the designer to control object initialization,
        ' especially toolbar buttons enablement. If a new object is to be created on the form, the code must 
        ' be run directly after or within "InitializeComponent()". If this is not possible, the code has to run 
        ' within the CXFormBase_Load event procedure.

        ' Windows (changes in normalstate, maximized and minimized). 
        Try
            If SaveFormPosition() Then
                Dim settings As WindowsAppSettings = WindowsAppSettings.GetSettings(Me.FormPositionFileName())

                With settings
                    If .Width <> 0 And .Height <> 0 Then
                        Me.Left = .Left
                        Me.Top = .Top
                        Me.Width = .Width
                        Me.Height = .Height
                    End If
                End With
            End If

            ' Sending the docked quick-launch bar to the back of the z-order makes it dock before
            ' the other docked controls, so it takes the outermost top edge.
            CQ.SendToBack()
            CQ.Visible = ShowQuickLaunch
        Catch
            ' Don't fail if there are errors when setting the Windows "state" previous to this & it's ok to ignore that error.
        End Try

    End Sub

    ''' <summary>
    ''' Before the dirty check, focus is moved so the active editor commits its value. Yes saves and
    ''' No discards before closing. Cancel keeps the form open and returns before the window bounds
    ''' are saved.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Call the method used to determine control has the focus
        ' and is an Edit control. Accept input begins the update
        ' processes of the data throughout the data object and 
        ' collections.
        Me.UpdateEditControls()
        MyBase.OnClosing(e)
        ' If data is dirty at Form_QueryUnload time, manage its save state
        ' or loss.
        If Me.IsDirty Then
            Select Case MsgBox(CType(mobjApp, IResourceReader).LoadResString("ID_msg_RecordChanged"), MsgBoxStyle.YesNoCancel, mobjApp.GetLayout.ApplicationTitle)
                Case MsgBoxResult.Yes
                    Me.AcceptChanges()
                    If Me.IsDirty Then
                        e.Cancel = True
                        Exit Sub
                    End If
                Case MsgBoxResult.No
                    Me.CancelChanges()
                Case MsgBoxResult.Cancel
                    ' Do not exit application
                    e.Cancel = True

                    Exit Sub
            End Select
        End If

        ' Windows (changes in normalstate, maximized and minimized).
        If SaveFormPosition() Then
            Dim settings As New WindowsAppSettings()
            With settings
                .Left = Me.Left
                .Top = Me.Top
                .Width = Me.Width
                .Height = Me.Height
            End With
            WindowsAppSettings.SaveSettings(settings, Me.FormPositionFileName())
        End If
    End Sub

    ''' <exclude/>
    Public Overridable Function CustomSearchControl(ByVal objFld As CXField, ByVal objDV As System.Data.DataView, ByVal eh As EventHandler) As Control Implements IDataForm.CustomSearchControl
        ' Base forms supply no custom search control. Returning Nothing presumably leaves the
        ' caller to use its standard control.
        Return Nothing
    End Function

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        MyBase.OnClosed(e)
    End Sub

#Region " Interface Rules "

    Public Event Dirty As EventHandler Implements IDataForm.Dirty

    Public Event OnError As CustomObjectErrorEventHandler Implements IDataForm.OnError

    Public Event OnCurrent As EventHandler Implements IDataForm.OnCurrent

    ''' <summary>
    ''' Set by both Initialize overloads. Most members dereference it, so they need Initialize to
    ''' have run.
    ''' </summary>
    Protected Friend mobjApp As IWindowsAppManager

    Public Event EditStatusChanged As EventHandler Implements IDataForm.EditStatusChanged
    ''' <summary>
    ''' Shows the search dialog modally with the current Filters, at the layout's size when both
    ''' dimensions are non-zero. OK replaces Filters and reloads from the first row. Any other
    ''' result returns False and leaves the data unchanged.
    ''' </summary>
    Public Function Find() As Boolean Implements IDataForm.Find
        ' This method displays a blank screen for the user to enter fields
        Dim sfrm As New CXSearchForm()
        sfrm.CXParentForm = Me
        sfrm.Initialize(mobjApp, ObjectType.Name, Filters)

        If Not (ObjectLayout.SearchFieldWidth = 0) And Not (ObjectLayout.SearchFieldHeight = 0) Then
            sfrm.Width = ObjectLayout.SearchFieldWidth
            sfrm.Height = ObjectLayout.SearchFieldHeight
        End If

        If sfrm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Filters = sfrm.GetFilters()
            Return RefreshData(True)
        Else
            Return False
        End If
    End Function

    Protected Sub UpdateEditControls()
        ' Move the focus on so that the focused control
        ' updates the data source with its current value

        If DataSource() Is Nothing Then
            Exit Sub
        End If

        ' SendKeys.SendWait sends Tab to the active window and waits for it to be processed.
        ' Moving the focus makes the bound control write its value to the data source before dirty
        ' state is checked.
        System.Windows.Forms.SendKeys.SendWait(vbTab)
    End Sub

#End Region
#End Region
#End Region
End Class

End Namespace
