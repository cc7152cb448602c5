#Region " Summary "
'	Name: CXWinFormBase
'	Description:Handles the loading, saving, and deleting of data
'	Created: 8/21/2003 10:29 AM
'	Version: 1.0.0
'	Version History: 1.0.0
#End Region

Imports CSLA
Imports VelreLor.BusinessObject
Imports VelreLor.Windows.Forms.Design
Imports VelreLor.UserInterface.Layout
Imports System.ComponentModel
Imports standardoperations = VelreLor.BusinessObject.StandardOperations
Imports VelreLor.Configuration
Imports VelreLor.Windows.Forms.Column

Namespace Forms

Partial Public Class CXWinFormBase
    Inherits CXBaseForm
    Implements IDataForm

    Public Enum RecordViewTypeConstants
        rvAllRecords
        rvSingleView
    End Enum
    ''' <summary>
    ''' Base returns rvAllRecords. Subclasses override it to get single view. The value is read by
    ''' the DataSource setter, the Position setter and AcceptChanges to decide whether every item or
    ''' only the current item gets event handlers, so it should stay fixed while a data source is
    ''' bound.
    ''' </summary>
    Public Overridable ReadOnly Property RecordViewType() As RecordViewTypeConstants
        Get
            Return RecordViewTypeConstants.rvAllRecords
        End Get
    End Property

#Region "Variables"


    'Member variables
    Public Event OnCurrent As EventHandler
    ''' <summary>
    ''' Exceptions caught anywhere in this form are reported through this event instead of being
    ''' rethrown, so a failed load, save, cancel or navigation is only visible to code that handles
    ''' OnError.
    ''' </summary>
    Public Event OnError As CustomObjectErrorEventHandler
    ''' <summary>
    ''' Raised at the end of IsDirtyChanged, after the toolbar and the quick-launch strip have
    ''' already been updated for the new dirty state.
    ''' </summary>
    Public Event Dirty As EventHandler
    ''' <summary>
    ''' Raised last in the Editable setter, after UpdateControlEditStatus and UpdateEditStatus, so
    ''' handlers see controls and toolbar already switched.
    ''' </summary>
    Public Event EditStatusChanged As EventHandler
    ''' <summary>
    ''' Declared WithEvents so that mobjDataSource_ListChanged can attach the dirty handler to items
    ''' added after the collection was bound.
    ''' </summary>
    Private WithEvents mobjDataSource As CSLA.Core.SortableCollectionBase

    Private mCurrentType As Type 'Type of data being edited by the form
    ''' <summary>
    ''' Set only by Initialize. Format, ObjectLayout, GetLookupDomain, Find, the button checks and
    ''' the save path all dereference it, so Initialize must run before any of them.
    ''' </summary>
    Protected Friend mobjApp As IWindowsAppManager ' Application manager
    ''' <summary>
    ''' Starts as an empty filter set. RefreshData passes it to the static LoadList call, and Find
    ''' hands it to the search dialog and replaces it with the dialog's result.
    ''' </summary>
    Private mobjFilters As New Filters.CXFilters 'Filters for current query
    Private mblnEditable As Boolean 'States the current editing status of the form
    ''' <summary>
    ''' Invoked by AcceptChanges after a successful save so another form can reload its data; Insert
    ''' supplies RefreshDataHandler for the child forms it opens.
    ''' </summary>
    Private mobjCaller As RefreshCaller = Nothing
    ''' <summary>
    ''' When True, the Load handler restores the window bounds and OnClosing writes them back, both
    ''' through the file named by FormPositionFileName.
    ''' </summary>
    Private mblnSaveFormPosition As Boolean = False

    ''' <summary>
    ''' Child data forms opened by Insert are kept here until RemoveDataFormChild takes them out.
    ''' </summary>
    Private mDataForms As New ArrayList

    ''' <summary>
    ''' Browsable(True) lets the flag be set in the designer's property grid on derived forms.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> Property SaveFormPosition() As Boolean
        Get
            Return mblnSaveFormPosition
        End Get
        Set(ByVal Value As Boolean)
            mblnSaveFormPosition = Value
        End Set
    End Property

#End Region

#Region "New"
    Public Sub New()
        MyBase.New()
        ' InitializeComponent creates the CQ quick-launch strip docked at the top before the
        ' binding context is replaced.
        Me.InitializeComponent()
        ' need to set the binding context to a new object, otherwise if
        ' this form is unloaded and reloaded, strange
        ' behaviors will occur
        Me.BindingContext = New BindingContext
    End Sub
#End Region

#Region "Get Toolbar Service"
    ''' <summary>
    ''' When mobjApp has not been set, the getter ends without a Return and so yields Nothing; the
    ''' toolbar update methods and InvokeToolAction check for Nothing before using it.
    ''' </summary>
    Public Overloads Overrides ReadOnly Property GetToolbarService() As IToolbarService
        Get
            If Not mobjApp Is Nothing Then
                Return mobjApp.ToolbarService
            End If
        End Get
    End Property
#End Region

#Region "Find Child Objects"

    ''' <summary>
    ''' A Nothing form is ignored; duplicates are not checked, so the same form can be listed more
    ''' than once.
    ''' </summary>
    Protected Sub AddDataFormChild(ByVal frm As Form)
        If Not frm Is Nothing Then
            mDataForms.Add(frm)
        End If
    End Sub
    ''' <summary>
    ''' ArrayList.Remove takes out the first matching entry and does nothing when the form is not in
    ''' the list.
    ''' </summary>
    Protected Friend Sub RemoveDataFormChild(ByVal frm As Form)
        mDataForms.Remove(frm)
    End Sub
    ''' <summary>
    ''' Returns the internal list itself, so changes made by a caller affect the form's own child
    ''' list.
    ''' </summary>
    Public ReadOnly Property DataFormChildren() As ArrayList
        Get
            Return mDataForms
        End Get
    End Property
#End Region

#Region "Get Layout Objects"

    ' this will get the datastore for the object layout
    ' sets the data store for the lookup object based on the current field
    ' used for dynamic filtering of lookups
    Public Function GetLookupDomain(ByVal objFld As VelreLor.UserInterface.Layout.CXField) As System.Data.DataView
        ' With no current record (no data source or an empty list) a new object of ObjectType is
        ' created through the app manager, so a lookup whose domain depends on field values still
        ' gets an object to filter against.
        Dim objData As BusinessBaseDerived
        If Not Me.Current Is Nothing Then
            objData = Me.Current()
        Else
            objData = mobjApp.CreateObjectEx(Me.ObjectType.Name)
        End If
        Return objFld.FieldLookupDomain(objData)
    End Function

    ''' <summary>
    ''' Keyed by ObjectType.Name in the layout file, so ObjectType and mobjApp must both be set
    ''' before it is read.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Protected Friend ReadOnly Property ObjectLayout() As CXObjectLay
        Get
            Return mobjApp.GetLayout.CXObjectLays.Item(ObjectType.Name)
        End Get
    End Property

    ' stores member variable for the refresh caller object
    <System.ComponentModel.Browsable(False)> Public Property Caller() As RefreshCaller
        Get
            Return mobjCaller
        End Get
        Set(ByVal Value As RefreshCaller)
            mobjCaller = Value
        End Set
    End Property
#End Region

#Region " Member Variables "
    <System.ComponentModel.Browsable(False)> Public Property Filters() As Filters.CXFilters
        Get
            Return mobjFilters
        End Get
        Set(ByVal Value As Filters.CXFilters)
            mobjFilters = Value
        End Set
    End Property

    ' stores the edit status for the datasource in the form
    <System.ComponentModel.Browsable(False)> Public Overridable Property Editable() As Boolean
        Get
            Return mblnEditable
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is stored first because UpdateControlEditStatus and UpdateEditStatus read
            ' Editable to decide what to enable.
            mblnEditable = Value
            UpdateControlEditStatus()
            UpdateEditStatus()
            RaiseEvent EditStatusChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ' stores the current type of business object for the form
    <System.ComponentModel.Browsable(False)> Public Property ObjectType() As Type
        Get
            Return mCurrentType
        End Get
        Set(ByVal Value As Type)
            mCurrentType = Value
        End Set
    End Property

#End Region

#Region " Item Accessors "

    ' accessor for the current position in the base data collection
    <System.ComponentModel.Browsable(False)> Public Overridable Property Position() As Integer
        Get
            ' With a data source, the value comes from the form's CurrencyManager, which reports
            ' -1 for an empty list.
            If DataSource Is Nothing Then Return 0
            Return BindingContext.Item(DataSource).Position
        End Get

        Set(ByVal Value As Integer)
            ' No data source means nothing to move: the setter returns before touching bindings,
            ' toolbar or DataBind.
            If DataSource Is Nothing Then Return
            Dim blnHasData As Boolean = DataSource.Count > 0
            If Me.RecordViewType = RecordViewTypeConstants.rvSingleView Then
                ' In single view only the current record carries handlers, so they are removed
                ' from the record being left here and attached to the new one further down.
                UnBindObjectToForm(Me.Current)
            End If
            With BindingContext(DataSource)
                ' On an empty list no position is set and OnCurrent is not raised, but navigation
                ' buttons and DataBind are still refreshed.
                If blnHasData Then
                    ' Out-of-range values are walked to the nearest valid index: with Count 5,
                    ' Value 9 is decremented to 4, and Value -3 is incremented to 0.
                    If Value >= 0 And Value <= .Count - 1 Then
                        .Position = Value
                    ElseIf Value > 0 Then
                        Do Until Value <= .Count - 1
                            Value -= 1
                        Loop
                        .Position = Value
                    Else
                        Do Until Value >= 0
                            Value += 1
                        Loop
                        .Position = Value
                    End If
                End If
            End With

            ' Runs after the move so BOF and EOF reflect the new position when the First,
            ' Previous, Next and Last buttons are set.
            UpdateNavigationStatus()
            ' Raise a Position Changed Event
            If blnHasData Then
                RaiseEvent OnCurrent(Me, EventArgs.Empty)

                ' Read-only lists are never bound to handlers, so only business collections get
                ' the single-view rebind.
                If DataSource.GetType.IsSubclassOf(GetType(BusinessCollectionBaseDerived)) Then
                    If Me.RecordViewType = RecordViewTypeConstants.rvSingleView Then
                        BindObjectToForm(Current)
                    End If
                End If

            End If

            ' DataBind is called on every position change, including on an empty list, so derived
            ' forms must cope with Current being Nothing.
            DataBind()
        End Set
    End Property

    ''' <summary>
    ''' Each call adds another copy of both handlers, so every BindObjectToForm must be matched by
    ''' an UnBindObjectToForm or dirty and error events fire repeatedly.
    ''' </summary>
    Protected Sub BindObjectToForm(ByVal objBO As BusinessBaseDerived)
        If objBO Is Nothing Then Exit Sub
        objBO.LookupObject = mobjApp.GetLookup
        AddHandler objBO.CustomObjectError, AddressOf BusinessObjectCustomError
        AddHandler DirectCast(objBO, CSLA.Core.BindableBase).IsDirtyChanged, AddressOf BusinessObjectDirtyChanged
    End Sub
    ''' <summary>
    ''' Removing handlers that were never attached has no effect, so this can be called on any
    ''' record.
    ''' </summary>
    Protected Sub UnBindObjectToForm(ByVal objBO As BusinessBaseDerived)
        If objBO Is Nothing Then Exit Sub

        RemoveHandler objBO.CustomObjectError, AddressOf BusinessObjectCustomError
        RemoveHandler DirectCast(objBO, CSLA.Core.BindableBase).IsDirtyChanged, AddressOf BusinessObjectDirtyChanged
    End Sub

    ' returns the BO at the current datasource position
    <System.ComponentModel.Browsable(False)> Public ReadOnly Property Current() As BusinessBaseDerived

        Get
            If DataSource Is Nothing Then Return Nothing
            If DataSource.Count = 0 Then Return Nothing
            ' Goes through the Item default property, so a subclass that overrides Item also
            ' changes what Current returns.
            Return Me.Item(BindingContext.Item(DataSource).Position)
        End Get
    End Property

    ''' <summary>
    ''' Hook called by the Editable setter before the toolbar is updated; derived forms enable or
    ''' lock their own controls here.
    ''' </summary>
    Protected Overridable Sub UpdateControlEditStatus()
    End Sub

    ' accessor for the main data storage property of the form, which is the underlying
    ' business object
    <System.ComponentModel.Browsable(False)> Public Overridable Property DataSource() As CSLA.Core.SortableCollectionBase
        Get
            Return mobjDataSource
        End Get

        Set(ByVal Value As CSLA.Core.SortableCollectionBase)
            ' Order matters: handlers are removed from the old collection's items before the field
            ' is replaced, then attached to the new items, and CQ is reinitialised. Any exception
            ' is reported through OnError, possibly after the field has already changed.
            Try
                Dim objBO As BusinessBaseDerived
                If Not Me.mobjDataSource Is Nothing Then
                    If Me.mobjDataSource.GetType.IsSubclassOf(GetType(BusinessCollectionBaseDerived)) Then
                        If Me.RecordViewType = RecordViewTypeConstants.rvAllRecords Then
                            ' Only in rvAllRecords mode do all items carry handlers; in single
                            ' view the Position setter manages the one current record.
                            For Each objBO In CType(Me.mobjDataSource, BusinessCollectionBaseDerived)
                                UnBindObjectToForm(objBO)
                            Next
                        End If
                    End If
                End If
                Me.mobjDataSource = Value
                If Not Me.mobjDataSource Is Nothing Then
                    If Me.mobjDataSource.GetType.IsSubclassOf(GetType(BusinessCollectionBaseDerived)) Then
                        If Me.RecordViewType = RecordViewTypeConstants.rvAllRecords Then
                            ' The lookup object is given to the collection before its items are
                            ' bound, and each item also receives it in BindObjectToForm.
                            CType(Me.mobjDataSource, BusinessCollectionBaseDerived).LookupObject = mobjApp.GetLookup
                            For Each objBO In CType(Me.mobjDataSource, BusinessCollectionBaseDerived)
                                BindObjectToForm(objBO)
                            Next
                        End If
                    End If
                End If
                If Not Me.mobjDataSource Is Nothing Then
                    ' CQ is reinitialised for every non-Nothing source; assigning Nothing leaves
                    ' the strip as it was.
                    CQ.Init()
                End If
            Catch ex As Exception
                RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "DataSource"))
            End Try
        End Set
    End Property
#End Region

#Region " Format "

    ''' <summary>
    ''' Needs an entry for ObjectType.Name in the layout. The caption comes from CaptionText and the
    ''' icon from the layout's format style, with the bitmap icon taking precedence over StyleIcon.
    ''' </summary>
    Public Overridable Sub Format()
        Dim objLayout As CXLayoutFile = mobjApp.GetLayout
        Dim objObjectLay As UserInterface.Layout.CXObjectLay = objLayout.CXObjectLays(Me.ObjectType.Name)

        'Set caption of form
        Me.Text = CaptionText

        ' set the icon for the form from the style sheet of the layout
        Dim fs As CXFormatStyle = objObjectLay.FormatStyle
        If Not fs Is Nothing Then
            ' try secondary icon settings
            Dim bmIcon As System.Drawing.Bitmap = fs.StyleBMPIcon
            If Not bmIcon Is Nothing Then
                ' Magenta pixels become transparent before the bitmap is turned into an icon
                ' handle.
                bmIcon.MakeTransparent(Drawing.Color.Magenta)
                MyBase.Icon = System.Drawing.Icon.FromHandle(bmIcon.GetHicon)
            Else
                If Not fs.StyleIcon Is Nothing Then
                    ' if a specific icon is assigned to the style then use it
                    MyBase.Icon = fs.StyleIcon
                End If ' no icon is specified for the style then no image is set
            End If
        End If
    End Sub

    ''' <summary>
    ''' Derived forms override this to supply the window caption that Format assigns to Text.
    ''' </summary>
    Protected Overridable ReadOnly Property CaptionText() As String
        Get

        End Get
    End Property

    ''' <summary>
    ''' Single path for dirty changes: called by the business-object handler and explicitly after
    ''' save and cancel. The quick-launch strip is disabled while changes are pending.
    ''' </summary>
    Protected Friend Overridable Sub IsDirtyChanged()
        UpdateDirtyStatus()
        CQ.Enabled = Not Me.IsDirty
        RaiseEvent Dirty(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Lets derived forms or child controls route their own errors out through this form's OnError
    ''' event.
    ''' </summary>
    Protected Sub IsOnError(ByVal sender As Object, ByVal e As FormExceptionEventArgs)
        RaiseEvent OnError(sender, e)
    End Sub
#End Region

#Region "Save / Accept / Cancel "

    ''' <summary>
    ''' A read-only list is never dirty; any other source is cast to BusinessCollectionBaseDerived,
    ''' so the data source must be one of those two kinds.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property IsDirty() As Boolean
        Get
            If DataSource Is Nothing Then Return False
            If DataSource.GetType.IsSubclassOf(GetType(ReadOnlyCollectionBaseDerived)) Then Return False
            Return DirectCast(DataSource, BusinessCollectionBaseDerived).IsDirty
        End Get
    End Property

    ''' <summary>
    ''' Returns True without saving for read-only lists and True after a successful save; on any
    ''' exception OnError is raised and the function ends without a Return, yielding False.
    ''' </summary>
    Public Overridable Function AcceptChanges() As Boolean
        ' do not save list forms
        If Me.DataSource.GetType.IsSubclassOf(GetType(ReadOnlyCollectionBaseDerived)) Then Return True

        Dim objBO As BusinessBaseDerived
        Try
            ' The position is captured before saving so the Position setter can restore it
            ' afterwards, clamping it if the save changed the item count.
            Dim intPos As Integer = Me.Position

            ' While handlers are detached, dirty changes raised during ApplyEdit and Save do not
            ' reach IsDirtyChanged.
            If Not mobjDataSource Is Nothing Then
                If Me.RecordViewType = RecordViewTypeConstants.rvAllRecords Then
                    For Each objBO In CType(mobjDataSource, BusinessCollectionBaseDerived)
                        UnBindObjectToForm(objBO)
                    Next
                Else
                    UnBindObjectToForm(Me.Current)
                End If
            End If
            ' ApplyEdit commits the in-memory edit level first, then Save persists the collection.
            CType(mobjDataSource, BusinessCollectionBaseDerived).ApplyEdit()
            CType(mobjDataSource, BusinessCollectionBaseDerived).Save()
            If Me.RecordViewType = RecordViewTypeConstants.rvAllRecords Then
                For Each objBO In CType(mobjDataSource, BusinessCollectionBaseDerived)
                    BindObjectToForm(objBO)
                Next
            Else
                UnBindObjectToForm(Me.Current)
            End If
            ' force the dirty status of the form updater
            Me.IsDirtyChanged()
            ' Going through the Position setter rebinds the single-view record, refreshes the
            ' navigation buttons and calls DataBind.
            Me.Position = intPos

            ' call the caller to refresh relations
            If Not Me.Caller Is Nothing Then
                Me.Caller.Invoke()
            End If

            ' refresh the related layouts that could need additional data
            Dim objParam(1) As Object
            ' Each lookup named in the layout's RelatedLookupNames is called by name on the lookup
            ' object through reflection, with ccResetOnly and
            ' Nothing as arguments.
            objParam(0) = CXLookupCallTypeConstants.ccResetOnly
            objParam(1) = Nothing
            For Each key As String In Me.ObjectLayout.RelatedLookupNames
                ReflectionHelper.CallMethod(mobjApp.GetLookup, key, objParam)
            Next

            Return True
        Catch ve As ValidationException
            Dim exp As ValidationException
            ' The message lists the broken rules of the current record only, not of every record
            ' in the collection.
            exp = New ValidationException("The following rules are broken:" & vbCrLf & Me.Current.GetBrokenRulesString)
            RaiseEvent OnError(Me, New FormExceptionEventArgs(exp, Me.GetType, "AcceptChanges"))
            ' Set up the BO events again, once each: on every record, or in single view on the
            ' current record only, whether or not the save had already bound them
            For Each objBO In mobjDataSource
                UnBindObjectToForm(objBO)
                If Me.RecordViewType = RecordViewTypeConstants.rvAllRecords OrElse objBO Is Me.Current Then BindObjectToForm(objBO)
            Next

        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "AcceptChanges"))
            ' Set up the BO events again, once each: on every record, or in single view on the
            ' current record only, whether or not the save had already bound them
            For Each objBO In mobjDataSource
                UnBindObjectToForm(objBO)
                If Me.RecordViewType = RecordViewTypeConstants.rvAllRecords OrElse objBO Is Me.Current Then BindObjectToForm(objBO)
            Next
        End Try
    End Function

    ''' <summary>
    ''' Restores the collection with CancelEdit, then refreshes the dirty state and reapplies the
    ''' position, which the setter clamps if cancelling removed items.
    ''' </summary>
    Public Overridable Sub CancelChanges()
        Try
            If Me.DataSource.GetType.IsSubclassOf(GetType(ReadOnlyCollectionBaseDerived)) Then Return

            Dim intPos As Integer = Me.Position
            CType(Me.DataSource, BusinessCollectionBaseDerived).CancelEdit()
            ' force the dirty status of the form updater
            Me.IsDirtyChanged()
            Me.Position = intPos
        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "CancelChanges"))
        End Try

    End Sub
#End Region

#Region "Binding"
    ' binds the controls on the form to the businessobject
    Overridable Sub DataBind()
    End Sub
#End Region

#Region "Data Processing"
#Region "Multithreaded"
    ' lets the toolbar do the call to resynchronize the data of the data form.
    Protected Overridable Sub RefreshDataHandler()
        ' Passed as a delegate to child forms opened by Insert, so saving a child reloads this
        ' form's list.
        RefreshData()
    End Sub

    ' access to the data loader, WithEvents to capture Finished event
    Private WithEvents mDataSourceLoader As DataSourceLoader
    ''' <summary>
    ''' The loader is created once and reused. The load finishes asynchronously through the Finished
    ''' event; the function itself ends without a Return and so yields False.
    ''' </summary>
    Public Overridable Function RefreshDataMT(Optional ByVal blnResetRowPointer As Boolean = False) As Boolean
        ' access the data loader, WithEvents to capture Finished event
        If mDataSourceLoader Is Nothing Then mDataSourceLoader = New DataSourceLoader

        mDataSourceLoader.Start(Me, blnResetRowPointer, Me.Position)
    End Function
    ' Finish handler for DataSourceLoader; sets the Datasource with the current list.
    Private Sub mDataSourceLoader_Finished(ByVal sender As Object, ByVal e As EventArgs) Handles mDataSourceLoader.Finished
        ' Applies the loaded list through the DataSource setter, so handlers and CQ are reset,
        ' then restores either row 0 or the position captured when the load started.
        Dim objSL As DataSourceLoader = sender
        ' A failed load is reported as RefreshData reports it, and the shown data stays.
        If Not objSL.LoadError Is Nothing Then
            RaiseEvent OnError(Me, New FormExceptionEventArgs(objSL.LoadError, Me.GetType, "RefreshDataMT"))
            Return
        End If
        Me.DataSource = objSL.DataSource
        If objSL.ResetRowPointer Then
            Me.Position = 0
        Else
            Me.Position = objSL.Pos
        End If
        objSL = Nothing
    End Sub

#End Region

    ' this replaces the datasource for the form with the collection type in GetList()
    Public Overridable Function RefreshData(Optional ByVal blnResetRowPointer As Boolean = False) As Boolean

        ' The wait cursor is restored in Finally whether the load succeeds or fails.
        Dim cur As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            ' reload to get recent updates that have occured

            ' Save the current position
            Dim intPos As Integer = Me.Position
            ' Calls a static LoadList(filters, 0) on ObjectType through reflection, so every
            ' business type shown here must define that method.
            Me.DataSource = ReflectionHelper.CallStaticMethod(Me.ObjectType, "LoadList", Me.Filters, 0)
            ' Restore position indicator after refresh
            If blnResetRowPointer Then
                Me.Position = 0
            Else
                ' A saved position beyond the new list is clamped by the setter: at position 7
                ' with a reloaded list of 3 items the form lands on index 2.
                Me.Position = intPos
            End If

            Return True
        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "RefreshData"))
        Finally
            Cursor.Current = cur
        End Try

    End Function
    ''' <summary>
    ''' The name combines the executable path, the form Name and the object type name, such as
    ''' "App.exe.frmOrders_Order.windows". If reading ObjectType.Name throws because no type is set,
    ''' the type part is dropped.
    ''' </summary>
    Protected Overridable Function FormPositionFileName() As String
        Try
            Return System.Windows.Forms.Application.ExecutablePath & "." & Me.Name & "_" & Me.ObjectType.Name & ".windows"
        Catch
            Return System.Windows.Forms.Application.ExecutablePath & "." & Me.Name & ".windows"
        End Try
    End Function

    ''' <summary>
    ''' Defaults to True when no app manager has been set yet; otherwise the layout file decides.
    ''' </summary>
    Protected Overridable ReadOnly Property ShowQuickLaunch() As Boolean
        Get
            If Me.mobjApp Is Nothing Then Return True
            Return Me.mobjApp.GetLayout.ShowQuickLaunch
        End Get
    End Property

    ' creates a collection for a new child object to hold the new business object 
    Protected Function NewObjectData(ByVal objData As BusinessCollectionBaseDerived, Optional ByVal IsNewChild As Boolean = False) As BusinessCollectionBaseDerived
        Try
            ' Calls a static factory named "New" plus the type name, such as NewOrder for type
            ' Order, then wraps the object in a one-item collection through the static
            ' LoadListFromObj. On failure OnError is raised and Nothing is returned, which Insert
            ' checks.
            Dim objBO As BusinessBaseDerived = ReflectionHelper.CallStaticMethod(objData.BusinessType, "New" & objData.BusinessType.Name)
            If IsNewChild Then
                ' A new child copies the key values of the current record so it is linked to that
                ' parent.
                objBO.FillWithParentKeys(Current)
            End If
            Return ReflectionHelper.CallStaticMethod(objBO.GetType, "LoadListFromObj", objBO, 1)

        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "NewObjectData"))
        End Try
    End Function

    ' IsDirty change event handler
    Protected Overridable Sub BusinessObjectDirtyChanged(ByVal sender As Object, ByVal e As EventArgs)
        IsDirtyChanged()
    End Sub
    ''' <summary>
    ''' Custom errors raised by a bound business object are passed on as OnError with the object as
    ''' sender.
    ''' </summary>
    Protected Sub BusinessObjectCustomError(ByVal sender As Object, ByVal e As Core.CustomObjectErrorEventArgs)
        RaiseEvent OnError(sender, New FormExceptionEventArgs(e.CustomErr, Me.GetType, "BusinessObjectCustomError"))
    End Sub
    ' sets the initial edit status of the form
    Private Function StartupEditStatus() As Boolean
        ' The form starts in edit mode only for a single new record, such as the one-item
        ' collection built by NewObjectData; otherwise it opens in browse mode.
        If Me.DataSource.Count = 1 Then
            Dim objBO As CSLA.BusinessBase = Me.Item(0)
            If objBO.IsNew = True Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

#End Region

#Region "Load Layout"
    Protected Sub LoadLayout()
        ' The form designer layout is applied only when the FormLayoutActive application setting
        ' converts to True.
        If CType(ConfigurationSettings.AppSettings("FormLayoutActive"), Boolean) = True Then
            FormDesigner.LoadLayout(Me, mobjApp.IsRootDelegate)
        End If
    End Sub
#End Region

#Region " Initialize "
    ''' <summary>
    ''' Loads by type: either through the search dialog (blnFind) or directly with the given
    ''' filters. Both paths then run Format, set the startup edit status, sync CQ and the dirty
    ''' buttons. Returns False when the search is cancelled or the load fails.
    ''' </summary>
    Public Overridable Overloads Function Initialize(ByVal objApp As IWindowsAppManager, ByVal currentType As Type, Optional ByVal objFilters As Filters.CXFilters = Nothing, Optional ByVal blnFind As Boolean = False) As Boolean
        Try
            ' set the member variables
            Me.ObjectType = currentType
            Me.mobjApp = objApp
            Dim blnMT As Boolean
            Try
                blnMT = ConfigurationSettings.AppSettings.Item("UseMThread")
            Catch
                blnMT = False
            End Try

            ' blnFind determines whether data is filtered from a find or autoloaded
            If blnFind Then
                ' Find returns False when the search dialog is not closed with OK, so the form
                ' then reports failure and is not formatted.
                If Find() Then
                    Me.Format()
                    ' Editable is set after Format and after the data is loaded, because
                    ' StartupEditStatus inspects the loaded list.
                    Me.Editable = StartupEditStatus()
                    CQ.Enabled = Not Me.IsDirty
                    UpdateDirtyStatus()
                    Return True
                Else
                    Return False
                End If
            Else
                'get filters
                If Not objFilters Is Nothing Then
                    Me.Filters = objFilters
                End If

                If RefreshData(True) Then
                    Me.Format()
                    Me.Editable = StartupEditStatus()
                    CQ.Enabled = Not Me.IsDirty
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
    ''' Repeats the non-search tail of Initialize: reload with the row pointer reset, then format
    ''' and set the startup edit and dirty state.
    ''' </summary>
    Private Sub DoRefreshStart()
        If RefreshData(True) Then
            Me.Format()
            Me.Editable = StartupEditStatus()
            CQ.Enabled = Not Me.IsDirty
            UpdateDirtyStatus()
        End If
    End Sub
    ''' <summary>
    ''' Shows an existing collection instead of loading one; ObjectType is taken from the
    ''' collection's BusinessType, and DataSource is set before Position so the position applies to
    ''' the new list.
    ''' </summary>
    Public Overridable Overloads Function Initialize(ByVal objApp As IWindowsAppManager, ByVal objDataObject As BusinessCollectionBaseDerived, Optional ByVal objFilters As Filters.CXFilters = Nothing, Optional ByVal intPos As Integer = 0) As Boolean
        Try
            ' set the member variables
            Me.mobjApp = objApp
            'get filters
            If Not objFilters Is Nothing Then
                Me.Filters = objFilters
            End If

            Me.ObjectType = objDataObject.BusinessType

            Me.DataSource = objDataObject
            Me.Position = intPos
            Me.Format()
            Me.Editable = StartupEditStatus()
            CQ.Enabled = Not Me.IsDirty
            UpdateDirtyStatus()
            Return True
        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "Initialize"))
        End Try
    End Function
#End Region

#Region " Navigate "
    ''' <summary>
    ''' Nothing for the Integer intPos means 0, so rnPosition without an index goes to the first
    ''' record.
    ''' </summary>
    Public Sub Navigate(ByVal NavigationType As CXRecordNavigation, _
             Optional ByVal intPos As Integer = Nothing) Implements IDataForm.Navigate
        Try
            Select Case NavigationType
                Case CXRecordNavigation.rnFirst
                    Position = 0
                Case CXRecordNavigation.rnLast
                    With BindingContext(DataSource)
                        ' On an empty list this asks for position -1, which the setter ignores
                        ' because it only moves when there is data.
                        Position = .Count - 1
                    End With
                Case CXRecordNavigation.rnNext
                    With BindingContext(DataSource)
                        ' Next and Previous move only inside the list, so at either end the call
                        ' does nothing.
                        If Position < .Count - 1 Then
                            Position += 1
                        End If
                    End With
                Case CXRecordNavigation.rnPrev
                    With BindingContext(DataSource)
                        If Position > 0 Then
                            Position -= 1
                        End If
                    End With
                Case CXRecordNavigation.rnPosition
                    Position = intPos
            End Select

        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "Navigate"))
        End Try
    End Sub
#End Region

#Region " Modifiy / create / delete objects "

    ''' <summary>
    ''' Removes the current record through IList.Remove.
    ''' </summary>
    Public Overridable Sub Delete() Implements IDataForm.Delete
        CType(Me.DataSource, IList).Remove(Me.Current)
    End Sub
    ''' <summary>
    ''' Read-only lists cannot insert. Otherwise a one-item collection with a new object is opened
    ''' in a separate standalone form, with RefreshDataHandler as its caller so this list reloads
    ''' after the child saves.
    ''' </summary>
    Public Overridable Sub Insert() Implements IDataForm.Insert
        ' disallow inserts on list objects
        If Me.DataSource.GetType.IsSubclassOf(GetType(ReadOnlyCollectionBaseDerived)) Then Exit Sub

        Dim objNewSet As BusinessCollectionBase = NewObjectData(DataSource)
        If objNewSet Is Nothing Then Exit Sub
        Dim frm As CXDataForm = mobjApp.LoadForm(objNewSet, 0, Nothing, AddressOf RefreshDataHandler, _
            CXDataForm.CXDataFormType.cdfStandalone, Me, False)
        If Not frm Is Nothing Then
            ' The Edit tool action is invoked on the new form so it opens ready for input, and the
            ' form is then tracked as a child.
            CType(frm, IToolbarHost).InvokeToolAction("Edit", True)
            AddDataFormChild(frm)
        End If
    End Sub

    ''' <summary>
    ''' Also True on an empty list, where the position is -1.
    ''' </summary>
    Public ReadOnly Property BOF() As Boolean Implements IDataForm.BOF
        Get
            If DataSource Is Nothing Then Return True
            Return (Me.Position <= 0)
        End Get
    End Property

    Public ReadOnly Property EOF() As Boolean Implements IDataForm.EOF
        Get
            If DataSource Is Nothing Then
                Return True
            Else
                ' On an empty list Count - 1 is -1 and the position is -1, so EOF is True as well.
                Return (Me.Position >= BindingContext(DataSource).Count - 1)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Hook for single-view forms, reached through the BK_FORM toolbar action; the base does
    ''' nothing.
    ''' </summary>
    Public Overridable Sub Edit() Implements IDataForm.Edit
        'This method is used for SingleView Forms
    End Sub
    Public Overridable ReadOnly Property ReportViewer() As Object
        Get
            Return Nothing
        End Get
    End Property
#End Region

#Region "Event Handlers/Toolbar"
    ''' <summary>
    ''' Items added after binding get only the dirty handler, not the custom-error handler that
    ''' BindObjectToForm also attaches.
    ''' </summary>
    Private Sub mobjDataSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles mobjDataSource.ListChanged
        If e.ListChangedType = ListChangedType.ItemAdded Then
            Try
                Dim objBO As CSLA.BusinessBase = Me.Item(e.NewIndex)
                AddHandler DirectCast(objBO, CSLA.Core.BindableBase).IsDirtyChanged, AddressOf BusinessObjectDirtyChanged
            Catch ex As Exception
                RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "mobjDataSource_ListChanged"))
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the search dialog with the current filters and the layout's saved size. On OK the
    ''' filters are replaced and the list reloaded from the first row; on cancel nothing changes and
    ''' False is returned.
    ''' </summary>
    Public Function Find() As Boolean
        ' speed search form up
        Dim frm As Search.CXSearchForm = New Search.CXSearchForm
        frm.CXParentForm = Me
        frm.Initialize(mobjApp, ObjectType.Name, Filters)

        ' set the search form size to be the saved size of the object layout using the app manager
        If (Me.ObjectLayout.SearchFieldWidth <> 0) And (Me.ObjectLayout.SearchFieldHeight <> 0) Then
            frm.Width = Me.ObjectLayout.SearchFieldWidth
            frm.Height = Me.ObjectLayout.SearchFieldHeight
        End If

        If frm.ShowDialog = DialogResult.OK Then
            ' The filters are read from the dialog before it is disposed.
            Filters = frm.GetFilters
            frm.Dispose()
            Return RefreshData(True)
        Else
            frm.Dispose()
            Return False
        End If
    End Function

    Protected Sub UpdateEditControls()
        If DataSource Is Nothing OrElse Not Me.Editable OrElse Me.ActiveControl Is Nothing Then Exit Sub
        ' In edit mode, writing the focused control's bindings pushes its pending value to the bound
        ' object, as leaving the control would, before AcceptChanges saves or OnClosing checks IsDirty.
        For Each objBinding As Binding In Me.ActiveControl.DataBindings
            objBinding.WriteValue()
        Next
    End Sub

    'This can be overriden in subclasses for unique navigation implementations
    <System.Runtime.CompilerServices.IndexerName("DataItem")> Protected Default Property Item(ByVal Index As Integer) As BusinessBaseDerived
        Get
            ' Indexes through IBindingList; subclasses override this to change how records are
            ' reached, which also affects Current and StartupEditStatus.
            Return CType(CType(DataSource, IBindingList)(Index), BusinessBaseDerived)
        End Get
        Set(ByVal Value As BusinessBaseDerived)
            CType(DataSource, IBindingList)(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True for a handled key and False for an unknown one; on an exception OnError is
    ''' raised and False is returned. The row actions cast the form to IMasterDetailForm, so they
    ''' fail with an error event on forms that do not implement it.
    ''' </summary>
    Protected Friend Overrides Function InvokeToolAction(ByVal ToolKey As String, _
            Optional ByVal Pushed As Boolean = False, _
            Optional ByVal CustomArgs As Object = Nothing) As Boolean
        Try
            Select Case ToolKey
                Case BK_FIND : Me.Find()
                Case BK_FIRST : Me.Navigate(CXRecordNavigation.rnFirst)
                Case BK_PREVIOUS : Me.Navigate(CXRecordNavigation.rnPrev)
                Case BK_NEXT : Me.Navigate(CXRecordNavigation.rnNext)
                Case BK_LAST : Me.Navigate(CXRecordNavigation.rnLast)
                Case BK_NEW : Me.Insert()
                Case BK_BROWSE
                    ' Browse and Edit are paired buttons: pushing one releases the other before
                    ' the edit status changes.
                    If Not Me.GetToolbarService Is Nothing Then Me.GetToolbarService.ButtonPushed(BK_EDIT) = Not Pushed
                    Me.Editable = False
                Case BK_EDIT
                    If Not Me.GetToolbarService Is Nothing Then Me.GetToolbarService.ButtonPushed(BK_BROWSE) = Not Pushed
                    Me.Editable = True
                Case BK_CANCEL : Me.CancelChanges()
                Case BK_SAVE : Me.AcceptChanges()
                Case BK_CLOSE : Me.Close()
                Case BK_REFRESH : Me.RefreshData()
                Case BK_DELETE : Me.Delete()
                Case BK_FORM : Me.Edit()
                Case BK_ADDROW : CType(Me, IMasterDetailForm).InsertChild()
                Case BK_EDITROW : CType(Me, IMasterDetailForm).EditChild()
                Case BK_DELETEROW : CType(Me, IMasterDetailForm).DeleteChild()
                Case BK_DESIGN
                    Dim frmDesigner As FormDesigner = New FormDesigner
                    frmDesigner.ShowDesign(Me, mobjApp)
                    ' The designer is shown as an MDI child of the app manager, which therefore
                    ' acts as the MDI parent form.
                    frmDesigner.MdiParent = mobjApp
                    frmDesigner.Show()
                Case BK_PRINT
                    If Not mobjApp.PrintService Is Nothing Then mobjApp.PrintService.PrintForm(Me, Nothing)
                Case Else
                    Return False
            End Select
            Return True
        Catch ex As Exception
            RaiseEvent OnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "InvokeToolAction"))
        End Try
    End Function

    ''' <summary>
    ''' Save and Cancel are enabled only with pending changes; Browse, Edit and New only without
    ''' them; Delete needs no pending changes and edit mode. Every button is also held off when the
    ''' layout disables it for this object type.
    ''' </summary>
    Protected Overrides Sub UpdateDirtyStatus()
        ' Nothing is touched until the base form reports that the toolbar service has started.
        If Not MyBase.mToolbarServiceStarted Then Exit Sub

        If Not Me.GetToolbarService Is Nothing Then
            With GetToolbarService
                'If object is not dirty then some button options are disabled
                .ButtonEnabled(BK_SAVE) = Me.IsDirty AndAlso Not Me.IsButtonDisabled(BK_SAVE)
                .ButtonEnabled(BK_CANCEL) = Me.IsDirty AndAlso Not Me.IsButtonDisabled(BK_CANCEL)
                .ButtonEnabled(BK_BROWSE) = Not Me.IsDirty AndAlso Not Me.IsButtonDisabled(BK_BROWSE)
                .ButtonEnabled(BK_EDIT) = Not Me.IsDirty AndAlso Not Me.IsButtonDisabled(BK_EDIT)
                .ButtonEnabled(BK_NEW) = Not Me.IsDirty AndAlso Not Me.IsButtonDisabled(BK_NEW)
                .ButtonEnabled(BK_DELETE) = (Not Me.IsDirty And Me.Editable) AndAlso Not Me.IsButtonDisabled(BK_DELETE)
            End With
            UpdateNavigationStatus()
        End If
    End Sub

    Protected Overrides Sub UpdateEditStatus()

        If Not MyBase.mToolbarServiceStarted Then Exit Sub

        If Not Me.GetToolbarService Is Nothing Then
            With GetToolbarService
                ' Edit mode pushes Edit, disables Refresh, Find and Form, and enables the row
                ' actions; browse mode does the reverse. New and Delete in edit mode also depend
                ' on the dirty state.
                If Editable Then ' Prepare Toolbar for edit
                    .ButtonPushed(BK_BROWSE) = False And Not Me.IsButtonDisabled(BK_BROWSE)
                    .ButtonPushed(BK_EDIT) = True And Not Me.IsButtonDisabled(BK_EDIT)
                    .ButtonEnabled(BK_REFRESH) = False And Not Me.IsButtonDisabled(BK_REFRESH)
                    .ButtonEnabled(BK_FIND) = False And Not Me.IsButtonDisabled(BK_FIND)
                    .ButtonEnabled(BK_FORM) = False And Not Me.IsButtonDisabled(BK_FORM)
                    .ButtonEnabled(BK_NEW) = Not Me.IsDirty And Not Me.IsButtonDisabled(BK_NEW)
                    .ButtonEnabled(BK_DELETE) = Not Me.IsDirty And Not Me.IsButtonDisabled(BK_DELETE)
                    .ButtonEnabled(BK_ADDROW) = True And Not Me.IsButtonDisabled(BK_ADDROW)
                    .ButtonEnabled(BK_EDITROW) = True And Not Me.IsButtonDisabled(BK_EDITROW)
                    .ButtonEnabled(BK_DELETEROW) = True And Not Me.IsButtonDisabled(BK_DELETEROW)
                Else ' Prepare Toolbar for browse
                    .ButtonPushed(BK_BROWSE) = True And Not Me.IsButtonDisabled(BK_BROWSE)
                    .ButtonPushed(BK_EDIT) = False And Not Me.IsButtonDisabled(BK_EDIT)
                    .ButtonEnabled(BK_REFRESH) = True And Not Me.IsButtonDisabled(BK_REFRESH)
                    .ButtonEnabled(BK_FIND) = True And Not Me.IsButtonDisabled(BK_FIND)
                    .ButtonEnabled(BK_FORM) = True And Not Me.IsButtonDisabled(BK_FORM)
                    .ButtonEnabled(BK_NEW) = True And Not Me.IsButtonDisabled(BK_NEW)
                    .ButtonEnabled(BK_DELETE) = False And Not Me.IsButtonDisabled(BK_DELETE)
                    .ButtonEnabled(BK_ADDROW) = False And Not Me.IsButtonDisabled(BK_ADDROW)
                    .ButtonEnabled(BK_EDITROW) = False And Not Me.IsButtonDisabled(BK_EDITROW)
                    .ButtonEnabled(BK_DELETEROW) = False And Not Me.IsButtonDisabled(BK_DELETEROW)
                End If

                ' Row menu visibility comes from the layout alone and does not change with edit or
                ' browse mode.
                .ButtonVisibility(BK_ADDROW) = Not Me.IsButtonHidden(BK_ADDROW)
                .ButtonVisibility(BK_EDITROW) = Not Me.IsButtonHidden(BK_EDITROW)
                .ButtonVisibility(BK_DELETEROW) = Not Me.IsButtonHidden(BK_DELETEROW)

            End With
        End If
    End Sub

    ''' <summary>
    ''' All four navigation buttons are disabled while changes are pending, so the user cannot move
    ''' off an unsaved record with them; First and Previous also need a record before the current
    ''' one, Last and Next one after it.
    ''' </summary>
    Protected Overrides Sub UpdateNavigationStatus()

        If Not MyBase.mToolbarServiceStarted Then Exit Sub


        If Not Me.GetToolbarService Is Nothing Then
            With GetToolbarService
                .ButtonEnabled(BK_FIRST) = Not Me.BOF And Not Me.IsDirty And Not Me.IsButtonDisabled(BK_FIRST)
                .ButtonEnabled(BK_LAST) = Not Me.EOF And Not Me.IsDirty And Not Me.IsButtonDisabled(BK_LAST)
                .ButtonEnabled(BK_PREVIOUS) = Not Me.BOF And Not Me.IsDirty And Not Me.IsButtonDisabled(BK_PREVIOUS)
                .ButtonEnabled(BK_NEXT) = Not Me.EOF And Not Me.IsDirty And Not Me.IsButtonDisabled(BK_NEXT)
            End With
        End If
    End Sub

    Protected Overrides Function BeforeInvokeToolAction(ByVal ToolKey As String, _
                               Optional ByVal Pushed As Boolean = False, _
                               Optional ByVal CustomArgs As Object = Nothing) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' A button counts as enabled only when the layout defines it and its EnabledObjects lists this
    ''' object type; a missing button or any exception disables it.
    ''' </summary>
    Protected Overrides Function IsButtonDisabled(ByVal ToolKey As String) As Boolean
        Try
            Dim objButton As UserInterface.Layout.CXTButton
            objButton = mobjApp.GetLayout.TButtons(ToolKey)
            If objButton Is Nothing Then Return True
            Return (objButton.EnabledObjects(ObjectType.Name) Is Nothing)
        Catch
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Same rule as IsButtonDisabled but against VisibleObjects: a button is shown only when the
    ''' layout lists this object type for it.
    ''' </summary>
    Protected Overrides Function IsButtonHidden(ByVal ToolKey As String) As Boolean
        Try
            Dim objButton As UserInterface.Layout.CXTButton
            objButton = mobjApp.GetLayout.TButtons(ToolKey)
            If objButton Is Nothing Then Return True
            Return (objButton.VisibleObjects(ObjectType.Name) Is Nothing)
        Catch
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Saved bounds are applied only when both stored width and height are non-zero. Any exception
    ''' here is swallowed, so a missing or bad settings file never stops the form from loading.
    ''' </summary>
    Private Sub CXWinFormBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            If SaveFormPosition Then
                Dim s As WindowsAppSettings = WindowsAppSettings.GetSettings(FormPositionFileName)
                With s
                    If (.Width <> 0) And (.Height <> 0) Then
                        Me.Left = .Left
                        Me.Top = .Top
                        Me.Width = .Width
                        Me.Height = .Height
                    End If
                End With
            End If

            ' turn off quick launch of layout says so.
            CQ.SendToBack()
            ' The strip is sent to the back first so the top docking is laid out before the
            ' others, then shown or hidden per layout.
            CQ.Visible = Me.ShowQuickLaunch
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Pending changes are handled before the bounds are stored: Yes saves, No cancels the edits,
    ''' and Cancel keeps the form open and skips saving the position.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        MyBase.OnClosing(e)

        ' Commits the focused control's value first so a change still in an editor counts as
        ' dirty.
        UpdateEditControls()

        ' save changes 
        If IsDirty Then
            Select Case MsgBox(CType(mobjApp, IResourceReader).LoadResString("ID_msg_RecordChanged"), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, mobjApp.GetLayout.ApplicationTitle)
                Case MsgBoxResult.Yes
                    ' A save that fails keeps the form open with the edits.
                    If Not AcceptChanges() Then
                        e.Cancel = True
                        Exit Sub
                    End If
                Case MsgBoxResult.No
                    CancelChanges()
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
        End If

        ' Bounds are written to the same file name that the Load handler reads.
        If SaveFormPosition Then
            Dim s As WindowsAppSettings = New WindowsAppSettings
            With s
                .Left = Me.Left
                .Top = Me.Top
                .Width = Me.Width
                .Height = Me.Height
            End With
            WindowsAppSettings.SaveSettings(s, FormPositionFileName)
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Hook for derived forms to supply their own control for a search field; the base returns
    ''' Nothing.
    ''' </summary>
    Public Overridable Function CustomSearchControl(ByVal objFld As UserInterface.Layout.CXField, ByVal objDV As DataView, ByVal eh As EventHandler) As System.Windows.Forms.Control
        Return Nothing
    End Function

End Class
End Namespace
