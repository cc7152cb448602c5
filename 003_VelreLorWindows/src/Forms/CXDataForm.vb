#Region " Imports statements "
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.ComponentModel.Design
Imports VelreLor.Configuration
Imports VelreLor.Windows.Forms
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Controls
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Factory
Imports CSLA
Imports CSLA.Core
Imports VelreLor.BusinessObject.Security
Imports System.Security.Principal
Imports System.Threading

#End Region


Namespace Forms

    ''' <summary>
    ''' Wrapper class to substitute constructors of CXWinFormBase for vb designer parsing
    ''' </summary>
    ''' <remarks>
    ''' Imported namespaces:
    ''' <list type="bullet">
    ''' <item>System.Windows.Forms</item>  
    ''' <item>VelreLor.Configuration</item>
    ''' </list>
    ''' </remarks>
    Public Class CXDataForm
        Implements IMasterDetailForm

        ''' <summary>
        ''' Runs the base constructor and then InitializeComponent, which creates the error provider
        ''' and the hidden chkIsDirty box; both must exist before FormatControl or DataBind touch
        ''' them.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call

        End Sub


#Region " Local variables "
        '//-----------------------------------------------------------------
        '// --- mintFormAttributes must be set in the Constructor of derived classes
        '// --- mintFormAttributes = Me.mcllAppManager.CXFormAttributes.cxFormOkCancel
        '//-----------------------------------------------------------------
        Protected mintFormAttributes As CXFormAttributes

        '// internally used to keep track of control-datasources
        Private Structure CXControlData
            ''' <summary>
            ''' One cache entry per formatted control, keyed by the control's Name in
            ''' mcolCXControlData; the stored delegates let later reloads and status refreshes reuse
            ''' exactly what FormatControl was given.
            ''' </summary>
            Public PropertyName As String
            Public EditControl As Control
            Public formatter As ControlFormatterDelegate
            Public loader As LoadComboListDelegate
            Public StatusFormatter As ControlStatusFormatterDelegate
        End Structure
        '// collection of bound controls and their datasources
        Private mcolCXControlData As Hashtable

#End Region


#Region " Properties "

        ''' <summary>
        ''' When a derived form returns True, FormatControl and RefreshErrProvider leave the error
        ''' provider untouched.
        ''' </summary>
        Protected Overridable ReadOnly Property NoErrorProvider() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Each item is the underlying binding position of the grid row at that index; Nothing
        ''' means grid order and binding order are the same.
        ''' </summary>
        Private mcolGridPositions As ArrayList

        '//-------------------------------------------------------------------
        '// used by cxChildGrid to pass back to parentform.GridPositions
        '//-------------------------------------------------------------------
        Friend Property GridPositions() As ArrayList
            Get
                Return mcolGridPositions
            End Get
            Set(ByVal Value As ArrayList)
                mcolGridPositions = Value
            End Set
        End Property

        ''' <summary>
        ''' Maps a binding position back to a grid index by searching for it in GridPositions. With
        ''' GridPositions {2, 0, 1}, position 2 gives index 0; a position not in the list, or an
        ''' index not below the DataSource count, returns Pos unchanged.
        ''' </summary>
        Friend Function PositionToIndex(ByVal Pos As Integer) As Integer
            If GridPositions Is Nothing Then
                Return Pos
            End If
            Dim Index As Integer
            Index = GridPositions.IndexOf(Pos)
            ' in case the old child baseForm is being closed, return the original position
            If Index >= 0 AndAlso Index < Me.DataSource.Count Then
                Return Index
            Else
                Return Pos
            End If
        End Function

        ''' <summary>
        ''' Inverse of PositionToIndex: reads the stored binding position at grid index Pos, so with
        ''' {2, 0, 1} index 0 gives 2. Pos must lie within GridPositions; a Nothing item falls back
        ''' to Pos itself.
        ''' </summary>
        Private Function IndexToPosition(ByVal Pos As Integer) As Integer
            If GridPositions Is Nothing Then
                Return Pos
            End If
            Dim oPos As Object
            oPos = GridPositions(Pos)
            If oPos Is Nothing Then
                Return Pos
            Else
                Return CInt(oPos)
            End If
        End Function

#End Region

#Region "ChildForm Dirty Status"

        Protected mChildFormDirtyStatus As ArrayList = Nothing
        Protected mChildFormSavedStatus As ArrayList = Nothing
        '//-------------------------------------------
        '// Returns the IsDirty state of CXDataForm when it is in mult-record detail child view mode
        '// Each ChildDetail window has its own IsDirty state. False means no changes have been made to the bound data object.
        '// True means something has been changed on the bound data object but not yet validated by Validating event of control by
        '// pressing "Enter" key. Then any successful Save operation will reset all dirty status to false.
        '//-------------------------------------------
        Protected Property IsChildFormDirty() As Boolean
            Get
                If mChildFormDirtyStatus Is Nothing Then
                    Return False
                Else
                    ' Reads the flag at the current Position, so the list must hold one entry per
                    ' record; Insert and Delete keep it aligned with the collection.
                    Return CBool(mChildFormDirtyStatus.Item(Position))
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Not mChildFormDirtyStatus Is Nothing Then
                    mChildFormDirtyStatus.Item(Position) = Value
                End If
            End Set
        End Property
        '//-------------------------------------------
        '// Returns the Saved status (not isDirty status) of CXDataForm when it is in mult-record detail child view mode
        '// Each ChildDetail window has its own IsSaved state. False means the CustomObjectError or Exception happened while
        '// persisting the object in its Save() method call. True means no errors were encountered. 
        '// The initial state at first time load always assume true unless it is also the child window launched from the New button.
        '// A rare condition still exists then the very last window child window's saved state remains false in a collection of
        '// detail child form. When a parent form is being closed, this property is used to find out and delete the unsaved child
        '// form from parent form's business object collection so the parent form isdirty status is not affected.
        '//-------------------------------------------
        Protected Property IsChildFormSaved() As Boolean
            Get
                If mChildFormSavedStatus Is Nothing Then
                    Return False
                Else
                    Return CBool(mChildFormSavedStatus.Item(Position))
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Not mChildFormSavedStatus Is Nothing Then
                    mChildFormSavedStatus.Item(Position) = Value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Builds both flag lists once, only for child forms and only while both are still Nothing.
        ''' With 3 records and ChildAddNewMode True, the dirty list is {False, False, False} and the
        ''' saved list is {True, True, False}; only the last record starts unsaved. An empty
        ''' DataSource yields two empty lists.
        ''' </summary>
        Public Sub InitChildFormDirtySavedStatus(ByVal ChildAddNewMode As Boolean)
            If Me.DataSource Is Nothing Then Exit Sub
            ' The Nothing checks make later calls no-ops, so the lists are never rebuilt over
            ' flags already in use.
            If Me.DataFormType = CXDataFormType.cdfChildForm AndAlso mChildFormDirtyStatus Is Nothing AndAlso mChildFormSavedStatus Is Nothing Then
                mChildFormDirtyStatus = New ArrayList
                Dim i As Int32
                For i = 1 To Me.DataSource.Count
                    mChildFormDirtyStatus.Add(False)
                Next
                mChildFormSavedStatus = New ArrayList
                ' Adds one fewer than the count, so the last record's saved flag can be chosen
                ' below.
                For i = 1 To Me.DataSource.Count - 1
                    mChildFormSavedStatus.Add(True)
                Next
                If Me.DataSource.Count > 0 Then
                    If ChildAddNewMode Then
                        mChildFormSavedStatus.Add(False)
                    Else
                        mChildFormSavedStatus.Add(True)
                    End If
                End If
            End If
        End Sub
        '// parent datasource form instance for dataform child detail window
        Private mobjParentDataForm As CXWinFormBase
        '// set by cxChildGrid when in a child detail window
        Public Property ParentDataForm() As CXWinFormBase
            Get
                Return mobjParentDataForm
            End Get
            Set(ByVal Value As CXWinFormBase)
                mobjParentDataForm = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' cdfStandalone forms persist through the base class; cdfChildForm forms edit a record
        ''' inside a parent's collection and track dirty and saved state per position.
        ''' </summary>
        Public Enum CXDataFormType
            cdfStandalone
            cdfChildForm
            ' Other name the program uses
            Normal = cdfStandalone
        End Enum

        '// standalone or child detail window
        Private mintDataFormType As CXDataFormType

        ''' <summary>
        ''' Switches IsDirty, AcceptChanges, CancelChanges, Insert, Delete, ShowQuickLaunch,
        ''' IsButtonHidden and OnClosed between their standalone and child behaviour.
        ''' </summary>
        Public Property DataFormType() As CXDataFormType
            Get
                Return mintDataFormType
            End Get
            Set(ByVal Value As CXDataFormType)
                mintDataFormType = Value
            End Set
        End Property

        '//----------------------------------------------------------------------
        '// Finds a combo box and loads a DataView of a static datasource in it, based on propertyname, calltype and command button
        '// Also sets the DataBinding
        '//----------------------------------------------------------------------
        Protected Sub LoadComboControl(ByVal intCallType As BusinessObject.CXLookupCallTypeConstants, ByVal PropertyName As String)
            ' find the bound object in the current window
            Dim enumNames As IDictionaryEnumerator
            ' mcolCXControlData must already exist, so Format has to run before this overload is
            ' called.
            enumNames = mcolCXControlData.GetEnumerator()
            Dim Item As DictionaryEntry
            Dim CurrentControlData As CXControlData
            Do While enumNames.MoveNext
                Item = enumNames.Current
                CurrentControlData = DirectCast(Item.Value, CXControlData)
                ' The match ignores case and does not stop at the first hit, so every cached
                ' control bound to the property is reloaded with its own stored loader.
                If CurrentControlData.PropertyName.ToLower = PropertyName.ToLower Then
                    LoadComboControl(intCallType, CurrentControlData.EditControl, PropertyName, CurrentControlData.loader)
                End If
            Loop
        End Sub

        ''' <summary>
        ''' Gets the lookup rows from the layout field's FieldLookupDomain for the current object
        ''' and call type, narrows them with FeedLookupFilter, then fills the control either
        ''' directly or through ComboLoader.
        ''' </summary>
        Protected Sub LoadComboControl(ByVal intCallType As BusinessObject.CXLookupCallTypeConstants, ByVal ComboControl As Control, ByVal PropertyName As String, ByVal ComboLoader As LoadComboListDelegate)
            Dim CurrentBinding As Binding
            Dim obj As CXObjectLay
            obj = Me.mobjApp.GetLayout.CXObjectLays(ObjectType.Name)
            Dim comboField As CXField
            comboField = obj.Columns(PropertyName)
            Dim ViewDS As DataView
            ViewDS = comboField.FieldLookupDomain(Me.Current, intCallType)
            ' The base FeedLookupFilter returns Nothing, which VB string comparison treats as
            ' empty, so no RowFilter is set unless a derived form supplies one.
            Dim ConstrainedView As String = Me.FeedLookupFilter(PropertyName)
            If ConstrainedView <> String.Empty Then
                ViewDS.RowFilter = ConstrainedView
            End If
            ' Without a custom loader, the first table column becomes ValueMember and the second
            ' DisplayMember. The view needs at least two columns, and the control must expose
            ' DataSource, ValueMember and DisplayMember for the reflective calls to succeed.
            If ComboLoader Is Nothing Then
                Dim args As Object()
                args = New Object() {ViewDS}
                ' Reflection lets any control type with these properties be loaded, not only
                ' ComboBox.
                ComboControl.GetType().InvokeMember("DataSource", Reflection.BindingFlags.SetProperty, Nothing, ComboControl, args)
                ' The args array is reused: each call replaces its single element before the next
                ' InvokeMember.
                args(0) = ViewDS.Table.Columns(0).ColumnName
                ComboControl.GetType().InvokeMember("ValueMember", Reflection.BindingFlags.SetProperty, Nothing, ComboControl, args)
                args(0) = ViewDS.Table.Columns(1).ColumnName
                ComboControl.GetType().InvokeMember("DisplayMember", Reflection.BindingFlags.SetProperty, Nothing, ComboControl, args)
            Else
                ComboLoader.Invoke(ComboControl, ViewDS, comboField)
            End If
            '// resume the binding context after the disable in load combocontrol delegate
            Try
                ' Every binding of the control has its manager resumed. Any failure here is
                ' swallowed, so a control without bindings or managers still loads.
                Dim CurrentEnum As IEnumerator
                CurrentEnum = ComboControl.DataBindings.GetEnumerator()
                While CurrentEnum.MoveNext
                    CurrentBinding = CType(CurrentEnum.Current, Binding)
                    CurrentBinding.BindingManagerBase.ResumeBinding()
                End While
            Catch
            End Try
        End Sub
        ''' <summary>
        ''' Sets up one bound edit control from the layout metadata for PropertyName. The steps are
        ''' current error text, tab stop, label caption and icon, prompt-form or combo loading,
        ''' alignment and read-only state (or a custom formatter), and finally caching. Any uncaught
        ''' exception is reported through IsOnError.
        ''' </summary>
        Protected Overridable Sub FormatControl(ByVal EditControl As Control, _
                       ByVal PropertyName As String, _
                       Optional ByVal LabelControl As Control = Nothing, _
                       Optional ByVal ControlFormatter As ControlFormatterDelegate = Nothing, _
                       Optional ByVal ComboLoader As LoadComboListDelegate = Nothing, _
                       Optional ByVal StatusFormatter As ControlStatusFormatterDelegate = Nothing)

            '// set the datasource (for now only binding of Combobox and TextBox are supported)
            Dim LayEngine As CXLayoutFile
            ' ObjectType.Name must have an entry in the layout's CXObjectLays and PropertyName a
            ' column in it; a missing one fails later inside the outer Try.
            LayEngine = Me.mobjApp.GetLayout
            Dim obj As CXObjectLay
            obj = LayEngine.CXObjectLays(ObjectType.Name)
            Dim objectField As CXField
            objectField = obj.Columns(PropertyName)
            '// field property settings
            Try
                If Not NoErrorProvider Then
                    ' The current object must implement IDataErrorInfo; its message for
                    ' PropertyName seeds the error icon before any edit happens.
                    ErrorPrvd.SetError(EditControl, DirectCast(Me.Current, IDataErrorInfo)(PropertyName))
                End If
                ' Read-only fields are skipped by Tab navigation. The flag is never set back to
                ' True here, so reformatting does not restore it.
                If objectField.FieldReadOnly Then
                    EditControl.TabStop = False
                End If
                Dim args As Object()
                args = New Object() {objectField.FieldCaptionText}
                Dim Label As Label
                Dim img As System.Drawing.Image
                Dim fs As CXFormatStyle
                Dim intLeadingspace As Int32
                Try
                    ' Label handling sits in its own Try, so a failure while styling the caption
                    ' never stops the edit control from being formatted.
                    If Not LabelControl Is Nothing Then
                        fs = objectField.FormatStyle
                        If Not fs Is Nothing Then
                            ' A bitmap icon takes precedence over an Icon, and magenta pixels in
                            ' it are made transparent.
                            If Not fs.StyleBMPIcon Is Nothing Then
                                img = fs.StyleBMPIcon
                                CType(img, Bitmap).MakeTransparent(System.Drawing.Color.Magenta)
                            ElseIf Not fs.StyleIcon Is Nothing Then
                                img = fs.StyleIcon.ToBitmap
                            End If
                        End If
                        If TypeOf LabelControl Is Label Then
                            Label = CType(LabelControl, Label)
                            Label.ImageAlign = ContentAlignment.MiddleLeft
                            Label.Image = img
                            Label.TextAlign = ContentAlignment.MiddleLeft
                            If Not img Is Nothing Then
                                Dim gfx As System.Drawing.Graphics
                                gfx = Label.CreateGraphics
                                Dim szf As SizeF
                                szf = gfx.MeasureString(" ", Label.Font)
                                ' Pads the caption with enough spaces to clear the image on its
                                ' left. With a 16 pixel image and a space 4 pixels wide, CInt(4) +
                                ' 1 gives 5 spaces; CInt rounds to even, so 4.5 gives 4 + 1.
                                intLeadingspace = CInt(Label.Image.Width / szf.Width) + 1
                                gfx.Dispose()
                            End If
                            Label = Nothing
                        End If
                        ' intLeadingspace stays 0 when there is no image or the label is not a
                        ' Label, so the caption is set without padding.
                        args(0) = Space(intLeadingspace) + CStr(args(0))
                        LabelControl.GetType().InvokeMember("Text", Reflection.BindingFlags.SetProperty, _
                            Nothing, LabelControl, args)
                    End If
                Catch
                End Try

                ' Prompt-form controls are initialised from the field's bound-object names. Only
                ' other controls whose category is DropDownBox get a lookup list, always with the
                ' Master call type.
                If TypeOf EditControl Is CXPromptForm Then
                    Dim PromptEdit As CXPromptForm
                    PromptEdit = CType(EditControl, CXPromptForm)
                    PromptEdit.Init(Me.mobjApp, objectField.BoundObjectName, objectField.BoundObjectFieldName, _
                     objectField.BoundObjectDisplayName, objectField.BoundObjectSearchFieldName)
                    If objectField.PromptFormSearchFieldWidth <> -1 Then
                        PromptEdit.SearchFieldWidth = objectField.PromptFormSearchFieldWidth
                    End If
                    PromptEdit = Nothing
                Else
                    ' Categories other than DropDownBox get no list loading here.
                    Select Case objectField.FieldControlCategory
                        Case FieldControlCategoryEnum.DropDownBox
                            LoadComboControl(BusinessObject.CXLookupCallTypeConstants.Master, EditControl, PropertyName, ComboLoader)
                    End Select
                End If

                '// next, check if the user wants to set all props and handle display
                If ControlFormatter Is Nothing Then
                    ' field type settings
                    Try
                        ' If FieldControlAlign matches none of the cases, HAlign keeps its default
                        ' 0, which is HorizontalAlignment.Left.
                        Dim HAlign As HorizontalAlignment
                        Select Case objectField.FieldControlAlign
                            Case FieldControlAlignEnum.AlignLeft
                                HAlign = HorizontalAlignment.Left
                            Case FieldControlAlignEnum.AlignRight
                                HAlign = HorizontalAlignment.Right
                            Case FieldControlAlignEnum.AlignCenter
                                HAlign = HorizontalAlignment.Center
                        End Select
                        args(0) = HAlign
                        ' Controls without a TextAlign property throw, and the empty Catch ignores
                        ' it so the read-only step still runs.
                        EditControl.GetType().InvokeMember("TextAlign", Reflection.BindingFlags.SetProperty, _
                            Nothing, EditControl, args)
                    Catch
                    End Try
                    ' read only settings
                    If TypeOf EditControl Is TextBox Then
                        DirectCast(EditControl, TextBox).ReadOnly = objectField.FieldReadOnly
                    Else
                        ' Non-TextBox controls receive the inverse of FieldReadOnly through their
                        ' Enabled property by reflection.
                        args(0) = Not objectField.FieldReadOnly
                        EditControl.GetType().InvokeMember("Enabled", Reflection.BindingFlags.SetProperty, _
                            Nothing, EditControl, args)
                    End If
                Else
                    Dim CurrentStyle As CXFormatStyle
                    CurrentStyle = objectField.FormatStyle
                    ' A field without a format style gets no font and the system window colours.
                    If Not CurrentStyle Is Nothing Then
                        ControlFormatter.Invoke(EditControl, CurrentStyle.Font, _
                        CurrentStyle.BackColor, CurrentStyle.ForeColor, objectField)
                    Else
                        ControlFormatter.Invoke(EditControl, Nothing, _
                        Systemcolors.Window, System.Drawing.SystemColors.WindowText, objectField)
                    End If
                End If
                ' cache this formatted control for later refresh or change of properties of the active cell
                Try
                    Dim CX As CXControlData
                    CX.PropertyName = PropertyName
                    CX.EditControl = EditControl
                    CX.formatter = ControlFormatter
                    CX.loader = ComboLoader
                    CX.StatusFormatter = StatusFormatter
                    ' Hashtable.Add throws on a duplicate key, and the Catch swallows it.
                    ' Formatting a control whose Name is already cached therefore keeps the first
                    ' entry and its delegates.
                    mcolCXControlData.Add(EditControl.Name, CX)
                Catch
                End Try
            Catch ex As Exception
                IsOnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "FormatControl"))
            End Try
        End Sub

#Region " Child Form Actions "

        ''' <summary>
        ''' Only acts on an editable form with a selected grid; the grid itself performs the
        ''' deletion.
        ''' </summary>
        Public Overridable Sub DeleteChild() Implements IMasterDetailForm.DeleteChild
            ' can only delete an editable object
            If Me.Editable = False Then Exit Sub
            If SelectedIGrid Is Nothing Then Exit Sub
            Dim g As IGrid
            g = SelectedIGrid
            g.DeleteObject()
            g = Nothing
        End Sub

        ''' <summary>
        ''' Opens the selected grid's current row in its own form. With SaveByParent the child form
        ''' edits the parent's collection directly; otherwise the row is reloaded into an
        ''' independent collection and saved on its own.
        ''' </summary>
        Public Overridable Sub EditChild() Implements IMasterDetailForm.EditChild
            Dim g As IGrid
            g = SelectedIGrid
            If g Is Nothing Then Exit Sub
            ' Lookup-mode grids only reference other records, so they are never opened for editing
            ' from here.
            If Me.ChildGridEditMode(g) = UITypeEnum.Lookup Then Exit Sub
            With g
                Dim ChildForm As CXWinFormBase
                Dim ChildPosition As Int32
                ' The position is read from this form's BindingContext for the grid's collection,
                ' so it is the binding position, not the sorted grid row.
                ChildPosition = Me.BindingContext(.DataSource).Position
                If Me.IsSavebyParent Then
                    '// Standard datachild launch. Parent form's datasource instance is passed to ChildDefaultLauncher and then
                    '// ChildDefaultLauncher._DataChildForm.DataSource. After Refresh in child form at launch,
                    '// ChildDefaultLauncher._DataChildForm.DataSource = ParentForm.Current
                    ChildForm = mobjApp.LoadForm(.DataSource, ChildPosition, Nothing, _
                                                 AddressOf Me.RefreshFromCaller, CXDataFormType.cdfChildForm, Me, False)
                    ' Registering the child lets OnClosed close it and lets InvokeToolAction block
                    ' navigation while it is open.
                    AddDataFormChild(ChildForm)
                Else
                    ' //this allows the child to be edited and saved independently
                    Dim bo As BusinessBase
                    bo = CType(CType(.DataSource, IBindingList)(ChildPosition), BusinessBase)
                    Dim bc As BusinessCollectionBase
                    ' The row's type must expose a static LoadListFromObj taking the object and a
                    ' flag. After saving, the standalone form calls LoadBindChildGrids to reload
                    ' and rebind this parent's grids.
                    bc = ReflectionHelper.CallStaticMethod(bo.GetType(), "LoadListFromObj", New Object() {bo, True})
                    ChildForm = mobjApp.LoadForm(bc, 0, Nothing, AddressOf Me.LoadBindChildGrids, CXDataFormType.cdfStandalone)
                End If
                '// pass the GridPosition when loading a detail child dataform to the newest child
                If ChildForm Is Nothing Then Exit Sub
                If ChildForm.GetType.IsSubclassOf(GetType(CXDataForm)) Then
                    With DirectCast(ChildForm, CXDataForm)
                        ' The new form gets the grid's row order, and its Position is set from the
                        ' binding position via PositionToIndex, so it opens on the row the user
                        ' selected.
                        .GridPositions = g.GridPositions
                        If Not .GridPositions Is Nothing Then
                            .Position = .PositionToIndex(ChildPosition)
                        End If
                    End With
                End If
            End With
        End Sub
        ''' <summary>
        ''' Adds a child record from the selected grid. With SaveByParent a new row is added to the
        ''' grid's collection, keyed to this form's current object and opened as a child form;
        ''' otherwise NewObjectData builds the object for a standalone form.
        ''' </summary>
        Public Overridable Sub InsertChild() Implements IMasterDetailForm.InsertChild
            If Me.Editable = False Then Exit Sub
            Dim g As IGrid
            g = SelectedIGrid
            If g Is Nothing Then Exit Sub
            If Me.ChildGridEditMode(g) = UITypeEnum.Lookup Then Exit Sub
            With g
                If Me.IsSavebyParent Then
                    ' don't add an object if other forms are lauched from lookup type grids
                    Dim Bo As BusinessBaseDerived
                    ' The new item must be a BusinessBaseDerived, or the DirectCast throws.
                    Bo = DirectCast(CType(.DataSource, IBindingList).AddNew, BusinessBaseDerived)
                    Bo.FillWithParentKeys(Me.Current)

                    Dim ChildPosition As Int32
                    ChildPosition = CType(.DataSource, IBindingList).Count - 1
                    AddDataFormChild(Me.mobjApp.LoadForm(.DataSource, ChildPosition, Nothing, _
                                                         AddressOf Me.RefreshFromCaller, CXDataFormType.cdfChildForm, Me, True))
                Else
                    Me.mobjApp.LoadForm(Me.NewObjectData(CType(.DataSource, BusinessCollectionBaseDerived), True), _
                        0, Nothing, AddressOf Me.LoadBindChildGrids, CXDataFormType.cdfStandalone)
                End If
            End With
        End Sub

#End Region

#Region "AppConfigs"
        ''' <summary>
        ''' Reads the SaveByParent setting; a value that CBool cannot convert falls back to True.
        ''' </summary>
        Private Function IsSavebyParent() As Boolean
            Dim bln As Boolean
            Try
                bln = CBool(ConfigurationSettings.AppSettings("SaveByParent"))
            Catch
                bln = True
            End Try
            Return bln
        End Function

#End Region


        ''' <summary>
        ''' Replaces the control cache with an empty table, so every FormatControl call must follow
        ''' Format. RefreshFromCaller runs Format after DataBind, which discards earlier entries.
        ''' </summary>
        Public Overrides Sub Format()
            MyBase.Format()
            '// build the dictionary of bound controls in the form
            mcolCXControlData = Nothing
            mcolCXControlData = New HashTable
        End Sub

#Region " DataForm Specific properties "

        '//--- Returns or sets the caption for the datasource form
        Protected Overrides ReadOnly Property CaptionText() As String
            Get
                ' Taken from the layout entry of the form's object type.
                CaptionText = mobjApp.GetLayout.CXObjectLays(Me.ObjectType.Name).CaptionText
            End Get
        End Property

#End Region

#Region " Insert, accept and cancel "

        '//---------------------------------------------------------------------------------------------------
        '// when the form is in multirecord detail child mode in Parent/Detail relationship, ater AcceptChanges, always
        '// create a NewChildObject. This feature can be disabled by passing False on config setting NewAfterNew key.
        '//--------------------------------------------------------------------------------------------------
        Protected Overridable ReadOnly Property NewAfterNew() As Boolean
            Get
                ' Reads the NewAfterNew setting, or the NewAferNew key when it is absent; a value
                ' that CBool cannot convert gives True.
                Dim bln As Boolean
                Try
                    Dim strSetting As String = ConfigurationSettings.AppSettings("NewAfterNew")
                    If strSetting Is Nothing Then strSetting = ConfigurationSettings.AppSettings("NewAferNew")
                    bln = CBool(strSetting)
                Catch
                    bln = True
                End Try
                Return bln
            End Get
        End Property
        ''' <summary>
        ''' Decides before saving whether a fresh record should follow. With NewAfterNew on, that
        ''' happens for an empty collection or when the current record is new and last: 5 records,
        ''' Position 4 and IsNew gives True. Standalone forms save through the base class; child
        ''' forms only apply the collection edit and refresh the caller.
        ''' </summary>
        Public Overrides Function AcceptChanges() As Boolean
            Dim blnNewObjRequired As Boolean
            blnNewObjRequired = NewAfterNew
            If blnNewObjRequired Then
                If Me.DataSource.Count = 0 Then
                    blnNewObjRequired = True
                Else
                    blnNewObjRequired = Me.Current.IsNew AndAlso Me.Position = Me.DataSource.Count - 1
                End If
            End If

            ' Pushes pending edit-control values into the object before validation or saving.
            UpdateEditControls()
            Dim blnValidate As Boolean
            If Me.DataFormType = CXDataFormType.cdfStandalone Then
                blnValidate = MyBase.AcceptChanges
                ' A failed standalone save suppresses the follow-up Insert, so the invalid record
                ' stays current.
                If blnValidate = False Then
                    blnNewObjRequired = False
                End If
            Else
                '//If the business object is invalid and user clicked the form close button (because the deleteobject()
                '//feature is not available), user will get a CustomObejctError and reset the object's IsNew() state.
                '//This causes the newly created below conditionaly. But we should bypass the saving of this bad object.
                If Not Me.Current.IsValid Then
                    ' Invalid child objects are only reported through the custom-error handler;
                    ' nothing is applied, but blnValidate below is still True.
                    BusinessObjectCustomError(Me.Current, New CSLA.Core.CustomObjectErrorEventArgs(ObjectType.Name, String.Empty, New CSLA.ValidationException("Object is not valid and can not be saved")))
                Else
                    '// apply all edits in the collection of child objects
                    CType(Me.DataSource, BusinessCollectionBaseDerived).ApplyEdit()
                    ' Clears this position's dirty flag and marks it saved, so OnClosed will not
                    ' remove the record.
                    IsChildFormDirty = False
                    IsChildFormSaved = True
                    IsDirtyChanged()
                    ' Reassigning Position runs the setter, which cancels the open edit on the
                    ' current object and rebinds to the same row.
                    Position = Position
                    If Not Caller Is Nothing Then
                        ' Caller is the callback given at launch, such as RefreshFromCaller, which
                        ' rebinds and reformats the parent.
                        Caller.Invoke()
                    End If
                End If
                blnValidate = True
            End If

            '// we want the CustomObjectError event to be immediately followed by a Save() so no cross-object events are in the queue
            If blnNewObjRequired Then
                ' The Insert comes after any CustomObjectError raised above, as the existing note
                ' on ordering asks.
                Insert()
            End If
            Return blnValidate
        End Function

        ''' <summary>
        ''' Child forms cancel edits on the whole shared collection and refresh the caller;
        ''' standalone forms cancel only the current object. Security exceptions are reported; any
        ''' other exception is silently ignored.
        ''' </summary>
        Public Overrides Sub CancelChanges()
            Try
                If Me.DataFormType = CXDataFormType.cdfChildForm Then
                    Me.IsChildFormDirty = False
                    CType(Me.DataSource, BusinessCollectionBaseDerived).CancelEdit()
                    If Not Caller Is Nothing Then
                        Caller.Invoke()
                    End If
                Else
                    CType(Me.Current, BusinessBase).CancelEdit()
                End If
                IsDirtyChanged()
                ' Reassigning Position rebinds the controls to the restored values.
                Position = Position
            Catch ex As CXAppSecurityException
                IsOnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "FormatControl"))
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' The getter converts the base binding position to a grid index, and the setter converts
        ''' back, so callers always work in grid order.
        ''' </summary>
        Public Overrides Property Position() As Int32
            Get
                Return PositionToIndex(MyBase.Position)
            End Get
            Set(ByVal Value As Int32)
                If Not Me.Current Is Nothing Then
                    ' Any uncommitted edit on the record being left is cancelled before moving;
                    ' values not applied by AcceptChanges are lost.
                    CType(Me.Current, BusinessBase).CancelEdit()
                End If
                If Me.DataSource Is Nothing Then
                    Exit Property
                End If
                ' An empty collection gets one new record first. If Insert still leaves it empty,
                ' the position is not changed.
                If Me.DataSource.Count = 0 Then
                    Me.Insert()
                End If
                If Me.DataSource.Count = 0 Then Exit Property
                MyBase.Position = IndexToPosition(Value)
            End Set
        End Property

#End Region

#Region " ToolService RefreshData "
        ''' <summary>
        ''' Gives False unless FormLayoutActive converts to True. Under "VelreLor" authentication it
        ''' follows the identity's IsAdmin flag; under "Windows" it needs an authenticated identity
        ''' that is the system account. Any other mode gives True.
        ''' </summary>
        Private Function IsDesignable() As Boolean
            If Not CBool(ConfigurationSettings.AppSettings("FormLayoutActive")) Then
                Return False
            End If
            Dim AuthMode As String = ConfigurationSettings.AppSettings("Authentication")
            Select Case AuthMode
                Case "VelreLor"
                    Dim cxprincipal As CXBusinessIdentity
                    ' The current identity must be a CXBusinessIdentity, or the cast throws.
                    cxprincipal = CType(Thread.CurrentPrincipal.Identity, CXBusinessIdentity)
                    Return cxprincipal.IsAdmin
                Case "Windows"
                    If Not Thread.CurrentPrincipal.Identity.IsAuthenticated Then
                        Return False
                    End If
                    Dim winprincipal As WindowsIdentity
                    winprincipal = CType(Thread.CurrentPrincipal.Identity, WindowsIdentity)
                    Return winprincipal.IsSystem
            End Select
            Return True
        End Function
        Protected Overrides Sub OnServiceStarted()
            MyBase.OnServiceStarted()

            ' add FormDesigner button to standalone dataform
            Dim bm As Bitmap
            ' The button is only added when designing is allowed and a toolbar service exists.
            If IsDesignable And Not MyBase.GetToolbarService Is Nothing Then
                ' Chooses the icon resource matching the toolbar image width. Widths other than
                ' 16, 24 and 32 leave bm as Nothing, and the button is added without an image.
                Select Case mobjApp.GetLayout.TButtons.RealImageSize.Width
                    Case 16
                        bm = CType(CType(mobjApp, IResourceReader).LoadResBMP("ID_FormDesigner"), Bitmap)
                    Case 24
                        bm = CType(CType(mobjApp, IResourceReader).LoadResBMP("ID_FormDesigner24"), Bitmap)
                    Case 32
                        bm = CType(CType(mobjApp, IResourceReader).LoadResBMP("ID_FormDesigner32"), Bitmap)
                End Select
                If Not bm Is Nothing Then
                    bm.MakeTransparent(System.Drawing.Color.Magenta)
                End If
                MyBase.GetToolbarService.AddButton(BK_DESIGN, Nothing, bm, Nothing, "Close", True, _
                                                   False, ToolButtonType.tbDefault)
            End If
        End Sub

        ''' <summary>
        ''' Design and row-edit buttons are decided first, for every form type. Row buttons are
        ''' hidden while the selected grid is in Lookup mode.
        ''' </summary>
        Protected Overrides Function IsButtonHidden(ByVal ToolKey As String) As Boolean
            Select Case ToolKey
                Case BK_DESIGN
                    Return Not IsDesignable()
                Case BK_ADDROW, BK_EDITROW, BK_DELETEROW
                    Return Me.ChildGridEditMode(Me.SelectedIGrid) = UITypeEnum.Lookup
            End Select
            ' Standalone forms keep the base visibility for all other buttons.
            If Me.DataFormType = CXDataFormType.cdfStandalone Then
                Return MyBase.IsButtonHidden(ToolKey)
            End If
            ' hide all standard buttons in child data forms
            Select Case ToolKey
                Case BK_FIND, BK_REFRESH, BK_NEW, BK_DELETE
                    Return True
                Case Else
                    Return MyBase.IsButtonHidden(ToolKey)
            End Select
        End Function

        '//-------------------------------------------------------------------------------------------
        '//  this function allow user to alter filter to lookup combobox at runtime
        '//-------------------------------------------------------------------------------------------
        Protected Overridable Function FeedLookupFilter(ByVal PropertyName As String) As String

        End Function

#End Region

#Region " LoadChildren "

        ''' <summary>
        ''' No-op in the base; LoadBindChildGrids calls it with True before rebinding.
        ''' </summary>
        Protected Overridable Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
        End Sub

        ''' <summary>
        ''' Callback for standalone child forms from EditChild and InsertChild: reloads child data
        ''' and rebinds this form after they change it.
        ''' </summary>
        Protected Overridable Sub LoadBindChildGrids()
            Me.LoadChildrenData(True)
            Me.DataBind()
        End Sub

        ''' <summary>
        ''' Returns Nothing unless overridden, which makes DeleteChild, EditChild and InsertChild
        ''' return at once.
        ''' </summary>
        Protected Overridable ReadOnly Property SelectedIGrid() As IGrid
            Get
            End Get
        End Property
#End Region

#Region " CXChildGrid Refresh "

        ''' <summary>
        ''' Callback for child forms that share this form's collection; Format clears the control
        ''' cache, so a derived Format must format the controls again.
        ''' </summary>
        Protected Sub RefreshFromCaller()
            DataBind()
            Format()
        End Sub

#End Region

        ''' <summary>
        ''' Resets every cached control's error icon to the current object's IDataErrorInfo message
        ''' for its property. Returns early when icons are disabled, nothing is cached, or there are
        ''' no records.
        ''' </summary>
        Private Sub RefreshErrProvider()
            If Me.NoErrorProvider Then Exit Sub
            If mcolCXControlData Is Nothing Then Exit Sub
            If mcolCXControlData.Count = 0 Then Exit Sub
            If Me.DataSource.Count = 0 Then Exit Sub
            Dim enumNames As IDictionaryEnumerator
            Dim Item As DictionaryEntry
            Dim CurrentControlData As CXControlData

            Dim CurrentObject As IDataErrorInfo
            CurrentObject = Me.Current
            enumNames = mcolCXControlData.GetEnumerator()
            Do While enumNames.MoveNext
                Item = enumNames.Current
                CurrentControlData = DirectCast(Item.Value, CXControlData)
                Me.ErrorPrvd.SetError(CurrentControlData.EditControl, CurrentObject.Item(CurrentControlData.PropertyName))
            Loop
        End Sub

#Region " Datasource properties logic"

        ''' <summary>
        ''' Null and read-only collections are stored as given. An empty editable collection is
        ''' passed to NewObjectData with False, and its result is stored instead, so an editable
        ''' form can start with a new object.
        ''' </summary>
        Public Overrides Property DataSource() As SortableCollectionBase
            Get
                Return MyBase.DataSource
            End Get
            Set(ByVal Value As SortableCollectionBase)
                If Value Is Nothing Then
                    MyBase.DataSource = Value
                ElseIf Value.GetType.IsSubclassOf(GetType(ReadOnlyCollectionBaseDerived)) Then
                    MyBase.DataSource = Value
                ElseIf Not Value Is Nothing AndAlso Value.Count = 0 Then
                    MyBase.DataSource = Me.NewObjectData(CType(Value, BusinessCollectionBaseDerived), False)
                Else
                    MyBase.DataSource = Value
                End If
            End Set
        End Property
#End Region

#Region " Child Datasource properties logic"
        ''' <summary>
        ''' Read-only collections are never editable or deletable. Otherwise rows are deletable
        ''' whenever the form is editable, and editable too unless the grid is in Lookup mode.
        ''' </summary>
        Protected Sub SetChildGridEditMode(ByVal grid As IGrid)
            If grid.DataSource.GetType.IsSubclassOf(GetType(ReadOnlyCollectionBaseDerived)) Then
                grid.Editable = False
                grid.Deletable = False
            Else
                grid.Editable = Me.Editable AndAlso Not Me.ChildGridEditMode(grid) = UITypeEnum.Lookup
                grid.Deletable = Me.Editable
            End If
        End Sub
        ''' <summary>
        ''' The base ignores the grid and returns the object layout's single ChildGridEditMode
        ''' setting.
        ''' </summary>
        Default Protected Overridable ReadOnly Property ChildGridEditMode(ByVal grid As IGrid) As UITypeEnum
            Get
                Return ObjectLayout.ChildGridEditMode
            End Get
        End Property
#End Region

#Region " Object Dirty status "

        ''' <summary>
        ''' Child forms report only the flag stored for the current position, not the base state.
        ''' </summary>
        Public Overrides ReadOnly Property IsDirty() As Boolean
            Get
                If Me.DataFormType = CXDataFormType.cdfStandalone Then
                    Return MyBase.IsDirty
                Else
                    Return Me.IsChildFormDirty
                End If
            End Get
        End Property

        ''' <summary>
        ''' Child forms copy the base dirty state into the current position's flag before the base
        ''' handler runs.
        ''' </summary>
        Protected Overrides Sub BusinessObjectDirtyChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            If Me.DataFormType = CXDataFormType.cdfChildForm Then
                IsChildFormDirty = MyBase.IsDirty
            End If
            ' The comparison is by exact type, so events from subclasses or other object types do
            ' not refresh the error icons.
            If sender.GetType Is Me.ObjectType Then
                RefreshErrProvider()
            End If
            MyBase.BusinessObjectDirtyChanged(sender, e)
        End Sub

#End Region

#Region " Quick launch property "

        Protected Overrides ReadOnly Property ShowQuickLaunch() As Boolean
            Get
                If DataFormType = CXDataFormType.cdfChildForm Then
                    Return False
                Else
                    Return MyBase.ShowQuickLaunch
                End If
            End Get
        End Property
#End Region

        ''' <summary>
        ''' With no control, every cached control's status is refreshed; with a control, only its
        ''' own entry, after which the loop stops. Each entry reached must have a StatusFormatter,
        ''' and a non-editable form always passes True as read-only.
        ''' </summary>
        Protected Sub FormatControlEditStatus(Optional ByVal EditControl As Control = Nothing)
            Dim CXControlD As CXControlData
            Dim enumNames As IDictionaryEnumerator
            Dim Item As DictionaryEntry
            enumNames = mcolCXControlData.GetEnumerator()
            Do While enumNames.MoveNext
                Item = enumNames.Current
                CXControlD = DirectCast(Item.Value, CXControlData)

                If EditControl Is Nothing Then
                    If Me.Editable Then
                        CXControlD.StatusFormatter.Invoke(CXControlD.EditControl, Me.ControlReadOnly(CXControlD.EditControl))
                    Else
                        CXControlD.StatusFormatter.Invoke(CXControlD.EditControl, True)
                    End If
                ElseIf EditControl Is CXControlD.EditControl Then
                    If Me.Editable Then
                        CXControlD.StatusFormatter.Invoke(CXControlD.EditControl, Me.ControlReadOnly(CXControlD.EditControl))
                    Else
                        CXControlD.StatusFormatter.Invoke(CXControlD.EditControl, True)
                    End If
                    Exit Do
                End If
            Loop
        End Sub

        ' A featured UI function of CL DataForm style UI. return true if the cell's property is readonly
        Protected Overridable ReadOnly Property ControlReadOnly(ByVal EditControl As Control) As Boolean
            Get
                ' The control's Name must be in the cache, and its property must exist in the
                ' object layout.
                Dim CurrentControlData As CXControlData
                CurrentControlData = Me.mcolCXControlData.Item(EditControl.Name)
                Return Me.ObjectLayout.Columns.Item(CurrentControlData.PropertyName).FieldReadOnly
            End Get
        End Property

#Region " Customized tool actions "

        '//---------------------------------------------------------------------------------------------------
        '// Reset Parent Form Mode Changes Back to Readonly Mode after refresh
        '//--------------------------------------------------------------------------------------------------
        Protected Friend Overrides Function InvokeToolAction(ByVal ToolKey As String, Optional ByVal Pushed As Boolean = False, Optional ByVal CustomArgs As Object = Nothing) As Boolean
            ' Edit, when the base succeeds in a child form whose parent is read-only, also
            ' switches the parent to edit mode. Navigation and refresh are refused with a message
            ' while the form is read-only and child forms are open.
            Select Case ToolKey
                Case BK_EDIT
                    If (MyBase.InvokeToolAction(ToolKey, Pushed, CustomArgs)) Then
                        If DataFormType = CXDataFormType.cdfChildForm AndAlso Not ParentDataForm Is Nothing AndAlso Not ParentDataForm.Editable Then
                            ParentDataForm.InvokeToolAction(ToolKey, Pushed, CustomArgs)
                        End If
                        Return True
                    Else
                        Return False
                    End If
                Case BK_REFRESH, BK_NEXT, BK_PREVIOUS, BK_FIND, BK_FIRST, BK_LAST
                    If Not Editable AndAlso DataFormChildren.Count > 0 Then
                        MsgBox(CType(mobjApp, IResourceReader).LoadResString("ID_msg_InvalidwhenHasChildForms"))
                        Return True
                    Else
                        Return MyBase.InvokeToolAction(ToolKey, Pushed, CustomArgs)
                    End If
                Case Else
                    Return MyBase.InvokeToolAction(ToolKey, Pushed, CustomArgs)
            End Select
        End Function

#End Region

        Public Overrides Sub Delete()
            Dim strMsg As String
            strMsg = CType(Me.mobjApp, IResourceReader).LoadResString("ID_msg_ConfirmDeletion")
            ' Cancel is the default button; only OK deletes.
            Select Case MsgBox(strMsg, CType(MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Exclamation, MsgBoxStyle), Me.mobjApp.GetLayout.ApplicationTitle)
                Case MsgBoxResult.Ok
                    If Me.DataFormType = CXDataFormType.cdfChildForm Then
                        ' The flags are removed before the base Delete so both lists stay aligned
                        ' with the collection positions. mChildFormDirtyStatus and
                        ' mChildFormSavedStatus must already exist.
                        mChildFormDirtyStatus.RemoveAt(Position)
                        mChildFormSavedStatus.RemoveAt(Position)
                    End If
                    MyBase.Delete()
                    ' AcceptChanges persists the deletion and may append a new record when
                    ' NewAfterNew applies.
                    AcceptChanges()
                Case MsgBoxResult.Cancel
            End Select
        End Sub

#Region " DataBinding "
        ''' <summary>
        ''' Starts an edit level on the current object, so a later CancelEdit from CancelChanges or
        ''' the Position setter can roll it back. The current object must be a BusinessBase.
        ''' </summary>
        Public Overrides Sub DataBind()
            MyBase.DataBind()
            CType(Me.Current, BusinessBase).BeginEdit()
            If AutoRefreshDataBinding Then
                ' Binds the hidden chkIsDirty box to the object's IsDirty, replacing any earlier
                ' binding of its Checked property.
                BindField(chkIsDirty, "Checked", Me.Current, "IsDirty")
            End If
        End Sub
        ''' <summary>
        ''' Derived forms return False to skip the chkIsDirty binding.
        ''' </summary>
        Protected Overridable ReadOnly Property AutoRefreshDataBinding() As Boolean
            Get
                Return True
            End Get
        End Property

        '//-----------------------------------------------------------------------------------------------------
        '// Replaces any existing binding of the given control property with a binding to the given data member.
        '//-----------------------------------------------------------------------------------------------------
        Protected Sub BindField(ByVal control As Control, ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String)
            'remove existing data binding
            Dim i As Int32
            ' Walks backwards so removing a binding does not shift the ones still to be checked.
            For i = control.DataBindings.Count - 1 To 0 Step -1
                If control.DataBindings.Item(i).PropertyName = propertyName Then
                    ' Under Mono a removed binding still writes the control's value into its old
                    ' object, so it is told never to write before it is removed.
                    control.DataBindings.Item(i).DataSourceUpdateMode = DataSourceUpdateMode.Never
                    control.DataBindings.Remove(control.DataBindings.Item(i))
                End If
            Next
            'add new data binding
            control.DataBindings.Add(propertyName, dataSource, dataMember)
        End Sub

#End Region

        ''' <summary>
        ''' The base close runs first. The form then detaches from its parent, closes its own child
        ''' forms, unbinds every record, and drops a last record that was never saved.
        ''' </summary>
        Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
            MyBase.OnClosed(e)
            ' These all child datasource unbinding/close logic is invoked at the parent Form close event.
            If Not Me.ParentDataForm Is Nothing Then
                ParentDataForm.RemoveDataFormChild(Me)
            End If
            '// close all new child forms before return to parent base
            Dim _ChildForm As Form
            ' Each child is taken out of the list before Close, so the loop ends even if closing
            ' does not remove it.
            While DataFormChildren.Count <> 0
                _ChildForm = CType(DataFormChildren.Item(0), Form)
                DataFormChildren.Remove(_ChildForm)
                _ChildForm.Close()
            End While

            ' remove all children datasource
            If Not Me.DataSource Is Nothing Then
                ' Every item of the DataSource must be a BusinessBaseDerived for this loop's cast.
                For Each _BusinessBaseDerived As BusinessBaseDerived In Me.DataSource
                    UnBindObjectToForm(_BusinessBaseDerived)
                Next
            End If
            ' Delete last unsaved object due to validation rule error AND THIS CHILD GRID IS NEWLY CREATED
            If Me.DataFormType = CXDataFormType.cdfChildForm AndAlso Me.DataSource.Count > 0 AndAlso Not Me.IsChildFormSaved Then
                Me.DataSource.RemoveAt(Position)
                If Not Caller Is Nothing Then
                    Caller.Invoke()
                End If
            End If
            ' Clears the cache so later LoadComboControl or FormatControlEditStatus calls on this
            ' closed form find nothing.
            mcolCXControlData = Nothing
        End Sub

#Region " Insert after shared insert "

        ''' <summary>
        ''' Adds a new object to the DataSource and makes it current. Child forms key it to the
        ''' parent's current object and append matching dirty and saved flags, both False.
        ''' </summary>
        Public Overrides Sub Insert()
            Dim NewChildObject As BusinessBaseDerived
            NewChildObject = CType(Me.DataSource, IBindingList).AddNew
            If Me.DataFormType = CXDataFormType.cdfChildForm Then
                NewChildObject.FillWithParentKeys(Me.ParentDataForm.Current)
                ' The flags are appended at the end, matching AddNew's new last position, and the
                ' flag lists must already exist.
                mChildFormDirtyStatus.Add(False)
                mChildFormSavedStatus.Add(False)
            End If
            ' Error and dirty-state events of the new object are wired to this form's handlers.
            AddHandler NewChildObject.CustomObjectError, AddressOf BusinessObjectCustomError
            AddHandler NewChildObject.IsDirtyChanged, AddressOf BusinessObjectDirtyChanged
            ' Moving to the last position goes through the overridden setter, which cancels any
            ' edit on the previous record.
            Position = Me.DataSource.Count - 1
            ' A new record always switches the form into edit mode.
            If Not Me.Editable Then
                Me.Editable = True

            End If
        End Sub

#End Region

#Region " RecordViewTypeConstants "
        Public Overrides ReadOnly Property RecordViewType() As RecordViewTypeConstants
            Get
                ' Always a single-record view, whatever the base class returns.
                Return RecordViewTypeConstants.rvSingleView
            End Get
        End Property

#End Region

    End Class

End Namespace
