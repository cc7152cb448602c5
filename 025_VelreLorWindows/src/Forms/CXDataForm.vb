Imports System.ComponentModel
Imports VelreLor.BusinessObject
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Controls
Imports BO = VelreLor.BusinessObject
Imports cslaObj = CSLA
Imports cslaCore = Csla.Core

Namespace Forms
Partial Public Class CXDataForm

    ''' <summary>
    ''' Layout attributes for the form; subclasses may read or set it.
    ''' </summary>
    Protected mintFormAttributes As CXFormAttributes
    ''' <summary>
    ''' Registry of formatted edit controls keyed by control Name, with a CXControlData copy as each
    ''' value. FormatControl fills it, and Format and OnClosed reset it. The combo reload, the error
    ''' refresh and the status formatting all walk it.
    ''' </summary>
    Private mcolCXControlData As Hashtable

    ''' <summary>
    '''  This is the type of CXDataForm instance.
    ''' </summary>
    Public Enum CXDataFormType
        ''' <summary>
        ''' Form opened on its own; saving goes through the base AcceptChanges and the full toolbar
        ''' is shown.
        ''' </summary>
        cdfStandalone
        ''' <summary>
        ''' Form opened from a parent's child grid. It saves by ApplyEdit on the shared collection,
        ''' tracks dirty and saved state per row, and hides find, refresh, new and delete.
        ''' </summary>
        cdfChildForm
    End Enum
    Private mintDataFormType As CXDataForm.CXDataFormType

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Subclasses override this to True to stop FormatControl and RefreshErrProvider from setting
    ''' error icons on controls.
    ''' </summary>
    Protected Overridable ReadOnly Property NoErrorProvider() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' One Boolean per row of DataSource, indexed by Position. Only child forms create these lists,
    ''' so both stay Nothing on standalone forms. Insert appends entries and Delete removes them to
    ''' keep the lists aligned with the rows.
    ''' </summary>
    Protected mChildFormDirtyStatus As ArrayList
    Protected mChildFormSavedStatus As ArrayList

    ''' <summary>
    ''' Dirty flag of the current row on a child form; it reads False and ignores writes until
    ''' InitChildFormDirtySavedStatus has created the list.
    ''' </summary>
    Protected Property IsChildFormDirty() As Boolean

        Get
            If mChildFormDirtyStatus Is Nothing Then
                Return False
            Else
                Return mChildFormDirtyStatus(Position)
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not mChildFormDirtyStatus Is Nothing Then
                mChildFormDirtyStatus(Position) = value
            End If
        End Set

    End Property

    ''' <summary>
    ''' Whether the current row has been accepted on a child form; OnClosed removes the current row
    ''' when this is False.
    ''' </summary>
    Protected Property IsChildFormSaved() As Boolean

        Get
            If mChildFormSavedStatus Is Nothing Then
                Return False
            Else
                Return mChildFormSavedStatus(Position)
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not mChildFormSavedStatus Is Nothing Then
                mChildFormSavedStatus(Position) = value
            End If
        End Set

    End Property

    ''' <summary>
    ''' Builds both per-row lists once, and only for child forms. Every row starts clean, and every
    ''' row but the last is marked saved; the last is marked unsaved only in add-new mode. Example:
    ''' 3 rows with ChildAddNewMode True give dirty [False, False, False] and saved [True, True,
    ''' False]. With no rows both lists stay empty.
    ''' </summary>
    Public Sub InitChildFormDirtySavedStatus(ByVal ChildAddNewMode As Boolean)
        If DataSource Is Nothing Then Return

        If Me.DataFormType = CXDataFormType.cdfChildForm AndAlso _
            mChildFormDirtyStatus Is Nothing AndAlso _
            mChildFormSavedStatus Is Nothing Then
            mChildFormDirtyStatus = New ArrayList
            For i As Integer = 1 To DataSource.Count
                mChildFormDirtyStatus.Add(False)
            Next

            mChildFormSavedStatus = New ArrayList
            ' Runs Count - 1 times so that the last row's saved flag can be chosen below.
            For i As Integer = 1 To DataSource.Count - 1
                mChildFormSavedStatus.Add(True)
            Next
            If DataSource.Count > 0 Then
                If ChildAddNewMode Then
                    mChildFormSavedStatus.Add(False)
                Else
                    mChildFormSavedStatus.Add(True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Form that opened this one as a child; OnClosed unregisters from it, and BK_EDIT may put it
    ''' into edit mode.
    ''' </summary>
    Private mobjParentDataForm As CXWinFormBase
    ''' <summary>
    '''  The parent form of a child form.
    ''' </summary>
    Public Property ParentDataForm() As CXWinFormBase
        Get
            Return mobjParentDataForm
        End Get
        Set(ByVal Value As CXWinFormBase)
            mobjParentDataForm = Value
        End Set
    End Property

    ''' <summary>
    '''  The type of this dataform, standalone or child form.
    ''' </summary>
    ''' <value>cdfChildForm if it is a child form</value>
    Public Property DataFormType() As CXDataForm.CXDataFormType
        Get
            Return mintDataFormType
        End Get
        Set(ByVal Value As CXDataForm.CXDataFormType)
            mintDataFormType = Value
        End Set
    End Property

    ''' <summary>
    ''' Reloads the list of every registered control bound to PropertyName, matched without regard
    ''' to case. It reuses the loader stored when the control was formatted.
    ''' </summary>
    Protected Sub LoadComboControl(ByVal intCallType As CXLookupCallTypeConstants, ByVal PropertyName As String)
        Dim aDictory As DictionaryEntry
        Dim objCXControlData As CXControlData
        Dim intIdx As Integer
        Dim myEnumerator As IDictionaryEnumerator = mcolCXControlData.GetEnumerator
        ' The Hashtable enumerator is advanced once per entry, so Count bounds the walk.
        For intIdx = 0 To mcolCXControlData.Count - 1
            myEnumerator.MoveNext()
            aDictory = myEnumerator.Current
            objCXControlData = aDictory.Value
            If objCXControlData.PropertyName.ToLower = PropertyName.ToLower Then
                LoadComboControl(intCallType, objCXControlData.EditControl, PropertyName, objCXControlData.loader)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills a list control from the lookup domain that the layout defines for PropertyName on this
    ''' form's object type, evaluated against the current record.
    ''' </summary>
    Protected Sub LoadComboControl(ByVal intCallType As CXLookupCallTypeConstants, ByVal ComboControl As Control, ByVal PropertyName As String, ByVal ComboLoader As LoadComboListDelegate)

        Dim objLayout As CXObjectLay
        Dim objCXField As CXField
        Dim objLayoutFile As CXLayoutFile
        objLayoutFile = mobjApp.GetLayout()
        objLayout = objLayoutFile.CXObjectLays.Item(ObjectType.Name)
        objCXField = objLayout.Columns.Item(PropertyName)
        Dim objDataView As DataView = objCXField.FieldLookupDomain(Current, intCallType)
        ' The default FeedLookupFilter returns Nothing, which VB compares equal to String.Empty,
        ' so no row filter is set unless a subclass supplies one.
        Dim strFilter As String = FeedLookupFilter(PropertyName)
        If strFilter = String.Empty Then
        Else
            objDataView.RowFilter = strFilter
        End If
        Dim aobjParameters() As Object
        ' Without a custom loader the control is set through reflection, so any list control with
        ' these properties works. The first table column becomes the stored value and the second
        ' the displayed text, so the domain view needs at least two columns.
        If ComboLoader Is Nothing Then
            ReDim aobjParameters(0)
            aobjParameters(0) = objDataView
            ComboControl.GetType().InvokeMember("DataSource", Reflection.BindingFlags.SetProperty, Nothing, ComboControl, aobjParameters)
            aobjParameters(0) = objDataView.Table.Columns(0).ColumnName
            ComboControl.GetType().InvokeMember("ValueMember", Reflection.BindingFlags.SetProperty, Nothing, ComboControl, aobjParameters)
            aobjParameters(0) = objDataView.Table.Columns(1).ColumnName
            ComboControl.GetType().InvokeMember("DisplayMember", Reflection.BindingFlags.SetProperty, Nothing, ComboControl, aobjParameters)
        Else
            ComboLoader.Invoke(ComboControl, objDataView, objCXField)
        End If

        ' Resumes the binding managers of the control's bindings after the list has changed; any
        ' failure here is ignored.
        Dim objBind As Binding
        Try
            For Each objBind In ComboControl.DataBindings
                objBind.BindingManagerBase.ResumeBinding()
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Applies the layout settings for PropertyName to one edit control and its optional label:
    ''' error text, tab stop, caption with style icon, lookup or prompt setup, and alignment and
    ''' read-only state or a custom formatter. The control is then registered in mcolCXControlData
    ''' for later reloads and status formatting. Exceptions outside the inner guarded blocks are
    ''' reported through IsOnError.
    ''' </summary>
    Protected Overridable Sub FormatControl(ByVal EditControl As Control, ByVal PropertyName As String, Optional ByVal LabelControl As Control = Nothing, Optional ByVal ControlFormatter As ControlFormatterDelegate = Nothing, Optional ByVal ComboLoader As LoadComboListDelegate = Nothing, Optional ByVal StatusFormatter As ControlStatusFormatterDelegate = Nothing)

        Dim objLayout As CXObjectLay
        Dim objCXField As CXField
        Dim objLayoutFile As CXLayoutFile
        objLayoutFile = mobjApp.GetLayout()
        objLayout = objLayoutFile.CXObjectLays.Item(ObjectType.Name)
        objCXField = objLayout.Columns.Item(PropertyName)

        Dim aobjParameters() As Object

        Dim img As Image
        Dim g As Graphics
        Dim intIndent As Integer
        Try
            ' Shows the current record's IDataErrorInfo message for this property beside the
            ' control.
            If Not NoErrorProvider Then
                ErrorPrvd.SetError(EditControl, CType(Current, IDataErrorInfo).Item(PropertyName))
            End If


            ' Read-only fields are taken out of the tab order; TabStop is left as it is otherwise.
            If objCXField.FieldReadOnly Then
                EditControl.TabStop = False
            End If

            ReDim aobjParameters(0)
            aobjParameters(0) = objCXField.FieldCaptionText
            Try
                If Not LabelControl Is Nothing Then
                    Dim objFormatStyle As CXFormatStyle = objCXField.FormatStyle
                    If Not objFormatStyle Is Nothing Then
                        ' A bitmap icon wins over an Icon, and magenta pixels in it become
                        ' transparent.
                        If Not objFormatStyle.StyleBMPIcon Is Nothing Then
                            img = objFormatStyle.StyleBMPIcon
                            CType(img, Bitmap).MakeTransparent(Color.Magenta)
                        ElseIf Not objFormatStyle.StyleIcon Is Nothing Then
                            img = objFormatStyle.StyleIcon.ToBitmap
                        End If
                    End If

                    If TypeOf LabelControl Is Label Then
                        Dim objLabelControl As Label = LabelControl
                        ' Labels are made bold at the form's font size, keeping their font family.
                        If Not objLabelControl.Font.Bold Then
                            objLabelControl.Font = New Font(objLabelControl.Font.FontFamily, Me.Font.Size, FontStyle.Bold)
                        End If
                        objLabelControl.ImageAlign = ContentAlignment.MiddleLeft
                        objLabelControl.Image = img
                        objLabelControl.TextAlign = ContentAlignment.MiddleLeft
                        ' The caption is prefixed with enough spaces to clear the image drawn at
                        ' the left. Example: a 16-pixel image and a 4-pixel space width give 16 /
                        ' 4 = 4 spaces; the assignment to Integer rounds the quotient.
                        If Not img Is Nothing Then
                            g = objLabelControl.CreateGraphics
                            intIndent = objLabelControl.Image.Width / g.MeasureString(" ", objLabelControl.Font).Width
                            g.Dispose()
                        End If
                        objLabelControl = Nothing
                    End If
                    aobjParameters(0) = Space(intIndent) & aobjParameters(0)
                    ' Text is set by reflection so that non-Label controls also get the caption;
                    ' errors anywhere in the label block are swallowed.
                    LabelControl.GetType().InvokeMember("Text", Reflection.BindingFlags.SetProperty, Nothing, LabelControl, aobjParameters)
                End If
            Catch
            End Try

            ' Prompt controls are initialised with the bound object, field, display and search
            ' names from the layout. A search field width of -1 keeps the prompt's own width.
            If TypeOf EditControl Is CXPromptForm Then
                Dim objPrompt As CXPromptForm = EditControl
                objPrompt.Init(mobjApp, objCXField.BoundObjectName, objCXField.BoundObjectFieldName, objCXField.BoundObjectDisplayName, objCXField.BoundObjectSearchFieldName)
                If Not objCXField.PromptFormSearchFieldWidth = -1 Then
                    objPrompt.SearchFieldWidth = objCXField.PromptFormSearchFieldWidth
                End If
                objPrompt = Nothing
            Else
                ' Only drop-down list fields get their combo filled here, with no lookup call
                ' type.
                Select Case objCXField.FieldControlCategory
                    Case VelreLor.UserInterface.Layout.FieldControlCategoryEnum.fccDropDownList
                        LoadComboControl(CXLookupCallTypeConstants.ltcNone, EditControl, PropertyName, ComboLoader)
                End Select
            End If


            If ControlFormatter Is Nothing Then
                'Format with default formatter
                Try
                    Dim aHAlign As HorizontalAlignment
                    ' An alignment value not listed leaves aHAlign at its default, Left. Controls
                    ' without a TextAlign property throw, and that is swallowed.
                    Select Case objCXField.FieldControlAlign
                        Case FieldControlAlignEnum.fcaCenter
                            aHAlign = HorizontalAlignment.Center
                        Case FieldControlAlignEnum.fcaRight
                            aHAlign = HorizontalAlignment.Right
                        Case FieldControlAlignEnum.fcaLeft
                            aHAlign = HorizontalAlignment.Left
                    End Select
                    aobjParameters(0) = aHAlign
                    EditControl.GetType().InvokeMember("TextAlign", Reflection.BindingFlags.SetProperty, Nothing, EditControl, aobjParameters)
                Catch
                End Try
                ' TextBoxes stay enabled and are made ReadOnly; other controls are disabled
                ' instead.
                If TypeOf EditControl Is TextBox Then
                    CType(EditControl, TextBox).ReadOnly = objCXField.FieldReadOnly
                Else
                    aobjParameters(0) = Not objCXField.FieldReadOnly
                    EditControl.GetType().InvokeMember("Enabled", Reflection.BindingFlags.SetProperty, Nothing, EditControl, aobjParameters)
                End If
            Else
                Dim objFormatStyle As CXFormatStyle
                objFormatStyle = objCXField.FormatStyle
                ' A custom formatter gets the field's style font and colours, or window system
                ' colours and no font when the field has no style.
                If Not objFormatStyle Is Nothing Then
                    ControlFormatter.Invoke(EditControl, objFormatStyle.Font, objFormatStyle.BackColor, objFormatStyle.ForeColor, objCXField)
                Else
                    ControlFormatter.Invoke(EditControl, Nothing, SystemColors.Window, SystemColors.WindowText, objCXField)
                End If
            End If
            ' CXControlData is a structure, so Add stores a copy. The key is the control Name, and
            ' Hashtable.Add throws on a second entry with the same name. That exception is
            ' swallowed, leaving the first registration in place.
            Dim objControlData As CXControlData
            Try
                objControlData.PropertyName = PropertyName
                objControlData.EditControl = EditControl
                objControlData.formatter = ControlFormatter
                objControlData.loader = ComboLoader
                objControlData.StatusFormatter = StatusFormatter
                mcolCXControlData.Add(EditControl.Name, objControlData)
            Catch
            End Try
        Catch ex As Exception
            IsOnError(Me, New FormExceptionEventArgs(ex, Me.GetType, "FormatControl"))
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected grid's current object. It does nothing when the form is not in edit
    ''' mode or no grid is selected.
    ''' </summary>
    Public Overridable Sub DeleteChild()
        If Not Editable Then Exit Sub
        If SelectedIGrid Is Nothing Then Return

        With SelectedIGrid
            .DeleteObject()
        End With
    End Sub

    ''' <summary>
    ''' Opens the selected child row for editing. In save-by-parent mode, a child form shares the
    ''' grid's collection at the current row and reports back through RefreshFromCaller. Otherwise
    ''' the row's own list is loaded through its type's static LoadListFromObj and shown in a
    ''' standalone form that reloads the child grids on return.
    ''' </summary>
    Public Overridable Sub EditChild()
        Dim objGrid As IGrid = SelectedIGrid
        If objGrid Is Nothing Then Return
        If Me.ChildGridEditMode(objGrid) = UITypeEnum.uiReadOnly Then Exit Sub

        Dim objBase As cslaObj.BusinessBase
        Dim objChildRows As cslaObj.BusinessCollectionBase
        Dim intRowNo As Integer

        With objGrid
            ' The row index comes from the form's BindingContext for the grid's data source, so it
            ' follows the grid selection.
            intRowNo = Me.BindingContext(.DataSource).Position
            If IsSavebyParent() Then
                AddDataFormChild(mobjApp.LoadForm(.DataSource, intRowNo, Nothing, AddressOf RefreshFromCaller, CXDataForm.CXDataFormType.cdfChildForm, Me, False))
            Else
                objBase = _
                CType(CType(.DataSource, IBindingList)(intRowNo), cslaObj.BusinessBase)
                objChildRows = ReflectionHelper.CallStaticMethod(objBase.GetType, "LoadListFromObj", objBase, 1)
                mobjApp.LoadForm(objChildRows, 0, Nothing, New RefreshCaller(AddressOf LoadBindChildGrids), CXDataForm.CXDataFormType.cdfStandalone, Nothing, False)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Adds a child row. In save-by-parent mode, the new row is added to the grid's collection,
    ''' given the parent's keys and opened in a child form, with True as the last LoadForm argument.
    ''' Otherwise a new object list is created from the grid's collection and opened standalone.
    ''' </summary>
    Public Overridable Sub InsertChild()
        If Not Editable Then Exit Sub

        Dim objGrid As IGrid = SelectedIGrid
        If objGrid Is Nothing Then Return
        If Me.ChildGridEditMode(objGrid) = UITypeEnum.uiReadOnly Then Exit Sub
        Dim newBuss As BusinessBaseDerived
        Dim intRowNo As Integer

        With objGrid
            If IsSavebyParent() Then
                newBuss = CType(.DataSource, IBindingList).AddNew
                newBuss.FillWithParentKeys(Current)

                intRowNo = CType(.DataSource, ICollection).Count - 1
                AddDataFormChild(mobjApp.LoadForm(.DataSource, intRowNo, Nothing, AddressOf RefreshFromCaller, CXDataForm.CXDataFormType.cdfChildForm, Me, True))
            Else
                mobjApp.LoadForm( _
                    NewObjectData(CType(.DataSource, BusinessCollectionBaseDerived), True), 0, Nothing, _
                    New RefreshCaller(AddressOf LoadBindChildGrids), CXDataForm.CXDataFormType.cdfStandalone, Nothing, False)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Reads the SaveByParent setting as a Boolean; a value that fails to convert raises an
    ''' exception, and the Catch then returns True.
    ''' </summary>
    Private Function IsSavebyParent() As Boolean
        Try
            Return System.Configuration.ConfigurationSettings.AppSettings.Item("SaveByParent")
        Catch
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Replaces the control registry with an empty Hashtable after the base formatting has run, so
    ''' later FormatControl calls start with no registrations.
    ''' </summary>
    Public Overrides Sub Format()
        MyBase.Format()
        mcolCXControlData = Nothing
        mcolCXControlData = New Hashtable
    End Sub

    ''' <summary>
    ''' The window caption comes from the layout entry for this form's object type.
    ''' </summary>
    Protected Overrides ReadOnly Property CaptionText() As String
        Get
            Return mobjApp.GetLayout.CXObjectLays.Item(ObjectType.Name).CaptionText
        End Get
    End Property

    ''' <summary>
    ''' Clone of the current record, taken when editing starts or the record changes during editing;
    ''' CancelChanges on a standalone form restores from it.
    ''' </summary>
    Private mobjBuffer As cslaObj.BusinessBase

    ''' <summary>
    ''' Entering edit mode snapshots the current record, and leaving it drops the snapshot.
    ''' </summary>
    Private Sub CXDataForm_EditStatusChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EditStatusChanged
        If Me.Editable Then
            mobjBuffer = CType(Me.Item(Position), cslaObj.BusinessBase).Clone
        Else
            mobjBuffer = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Reads the NewAferNew setting under that spelling; a value that fails to convert yields True.
    ''' When True, saving a new last record starts another new one.
    ''' </summary>
    Protected Overridable ReadOnly Property NewAfterNew() As Boolean
        Get
            Try
                Return System.Configuration.ConfigurationSettings.AppSettings.Item("NewAferNew")
            Catch
                Return True
            End Try
        End Get
    End Property

    Public Overrides Sub AcceptChanges()

        ' Computed before saving, since the save may clear IsNew or move the position. Example: 5
        ' rows, Position 4 and a new current record give True, so Insert runs after the save.
        Dim blnIsLastNewRec As Boolean = NewAfterNew AndAlso Current.IsNew AndAlso Position = DataSource.Count - 1
        ' Pushes pending control values into the record before it is validated or saved.
        UpdateEditControls()
        If DataFormType = CXDataFormType.cdfStandalone Then
            MyBase.AcceptChanges()
        Else
            'For child form
            If Not Current.IsValid Then
                ' An invalid record is not applied; the failure goes through the same custom-error
                ' handler that the records raise.
                BusinessObjectCustomError(Current, New cslaCore.CustomObjectErrorEventArgs(ObjectType.Name, String.Empty, New cslaObj.ValidationException("Object is not valid and can not be saved")))
            Else
                ' Child forms do not save to storage here. ApplyEdit commits the edit on the
                ' shared collection, and the Caller callback lets the parent refresh.
                CType(Me.DataSource, cslaObj.BusinessCollectionBase).ApplyEdit()

                Me.IsChildFormDirty = False
                Me.IsChildFormSaved = True
                Me.IsDirtyChanged()
                ' Assigning Position to itself reruns the Position setter for the same row.
                Me.Position = Me.Position
                If Not Caller Is Nothing Then
                    Caller.Invoke()
                End If
            End If
        End If
        ' Runs for both form types once the save path has finished.
        If blnIsLastNewRec Then Me.Insert()
    End Sub

    ''' <summary>
    ''' Child forms undo the edit on the shared collection and let the parent refresh. Standalone
    ''' forms put a fresh clone of the snapshot back at the current position. They then hook its
    ''' dirty and error events, since it is a new instance. Security exceptions are reported, and
    ''' all other exceptions are ignored.
    ''' </summary>
    Public Overrides Sub CancelChanges()
        Try
            If DataFormType = CXDataFormType.cdfChildForm Then
                'For child
                Me.IsChildFormDirty = False

                CType(Me.DataSource, cslaObj.BusinessCollectionBase).CancelEdit()
                If Not Caller Is Nothing Then
                    Caller.Invoke()
                End If

            Else
                With CType(Me.DataSource, IBindingList)
                    ' Cloning again leaves mobjBuffer untouched, so a second cancel restores the
                    ' same state.
                    .Item(Position) = CType(CType(mobjBuffer, cslaObj.BusinessBase).Clone, BusinessBaseDerived)
                    AddHandler CType(.Item(Position), BusinessBaseDerived).IsDirtyChanged, AddressOf Me.BusinessObjectDirtyChanged
                    AddHandler CType(.Item(Position), BusinessBaseDerived).CustomObjectError, AddressOf BusinessObjectCustomError
                End With
            End If
            ' Refreshes dirty state and rebinds at the same position for either form type.
            IsDirtyChanged()
            Position = Position
        Catch exCXAppSecurityException As CXAppSecurityException
            IsOnError(Me, New FormExceptionEventArgs(exCXAppSecurityException, Me.GetType, "FormatControl"))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moving to another record while editing re-snapshots that record for cancel.
    ''' </summary>
    Private Sub CXDataForm_OnCurrent(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.OnCurrent
        If Editable Then
            mobjBuffer = CType(CType(Me.Item(Position), cslaObj.BusinessBase).Clone, BusinessBaseDerived)
        End If
    End Sub

    Public Overrides Property Position() As Integer
        Get
            Return MyBase.Position
        End Get
        Set(ByVal Value As Integer)
            ' With no rows, Insert adds one first; if the list is still empty, the position is not
            ' set.
            If DataSource Is Nothing Then Return
            If DataSource.Count = 0 Then Insert()
            If DataSource.Count = 0 Then Return
            MyBase.Position = Value
        End Set
    End Property

    ''' <summary>
    ''' Designer access needs the FormLayoutActive setting to be True. The Authentication setting
    ''' then picks the check: VelreLor requires an admin business identity, and Windows requires the
    ''' identity to be the system account. Any other value, including none, allows it.
    ''' </summary>
    Private Function IsDesignable() As Boolean
        'Will be false if required Admin Policy grant is turned off.
        If Not CBool(System.Configuration.ConfigurationSettings.AppSettings.Item("FormLayoutActive")) Then Return False

        Dim strAuthentication As String = System.Configuration.ConfigurationSettings.AppSettings.Item("Authentication")

        Select Case strAuthentication
            Case "VelreLor"
                Return CType(System.Threading.Thread.CurrentPrincipal.Identity, VelreLor.BusinessObject.Security.CXBusinessIdentity).IsAdmin()
            Case "Windows"
                Return CType(System.Threading.Thread.CurrentPrincipal.Identity, System.Security.Principal.WindowsIdentity).IsSystem
            Case Else
                Return True
        End Select

    End Function
    ''' <summary>
    ''' Adds the designer toolbar button only for designable users when a toolbar service exists.
    ''' The icon matches the toolbar's image width of 16, 24 or 32; any other width leaves it
    ''' Nothing.
    ''' </summary>
    Protected Overrides Sub OnServiceStarted()
        MyBase.OnServiceStarted()


        Dim img As Bitmap
        'BK_DESIGN  For Form Layout Designer
        If IsDesignable() And Not Me.GetToolbarService Is Nothing Then
            Dim imgSize As Integer
            imgSize = mobjApp.GetLayout().TButtons.RealImageSize.Width
            If imgSize = 16 Then
                img = mobjApp.LoadResBMP("ID_FormDesigner")
            ElseIf imgSize = 24 Then
                img = mobjApp.LoadResBMP("ID_FormDesigner24")
            ElseIf imgSize = 32 Then
                img = mobjApp.LoadResBMP("ID_FormDesigner32")
            End If

            If Not img Is Nothing Then
                img.MakeTransparent(Color.Magenta)
            End If
            Me.GetToolbarService.AddButton(BK_DESIGN, Nothing, img, Nothing, "Close", True, False, 0, Nothing, 0, True)
        End If

    End Sub

    ''' <summary>
    ''' The designer button follows IsDesignable, and the row buttons hide when the selected child
    ''' grid is read-only. Child forms also hide find, refresh, new and delete; everything else
    ''' defers to the base form.
    ''' </summary>
    Protected Overrides Function IsButtonHidden(ByVal ToolKey As String) As Boolean
        Select Case ToolKey
            Case BK_DESIGN
                Return Not IsDesignable()
            Case BK_ADDROW, BK_EDITROW, BK_DELETEROW
                Return ChildGridEditMode(SelectedIGrid) = UITypeEnum.uiReadOnly
            Case Else

                Select Case DataFormType
                    Case CXDataFormType.cdfStandalone
                        Return MyBase.IsButtonHidden(ToolKey)
                    Case Else
                        Select Case ToolKey
                            Case BK_FIND, BK_REFRESH, BK_NEW, BK_DELETE
                                Return True
                            Case Else
                                Return MyBase.IsButtonHidden(ToolKey)
                        End Select
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Subclasses return a DataView row filter for a lookup property; the base returns Nothing,
    ''' meaning no filter.
    ''' </summary>
    Protected Overridable Function FeedLookupFilter(ByVal PropertyName As String) As String

    End Function
    ''' <summary>
    '''  The method will be overriden by child classes to load the child data.
    ''' </summary>
    ''' <param name="blnReset">Reset the grid</param>
    Protected Overridable Sub LoadChildrenData(Optional ByVal blnReset As Boolean = False)
    End Sub

    ''' <summary>
    ''' Refresh callback for standalone detail forms: reloads the child data with a reset, then
    ''' rebinds.
    ''' </summary>
    Protected Overridable Sub LoadBindChildGrids()
        LoadChildrenData(True)
        DataBind()
    End Sub

    ''' <summary>
    ''' The base returns Nothing, so the child row commands do nothing until a subclass returns the
    ''' active grid.
    ''' </summary>
    Protected Overridable ReadOnly Property SelectedIGrid() As IGrid Implements IMasterDetailForm.SelectedIGrid
        Get
        End Get
    End Property
    ''' <summary>
    ''' Refresh callback handed to child forms: rebinds, then reformats, which also clears the
    ''' control registry.
    ''' </summary>
    Protected Sub RefreshFromCaller()
        DataBind()
        Format()
    End Sub

#Region " Validation / Error on Controls "

    ''' <summary>
    ''' Sets each registered control's error text from the current record's IDataErrorInfo. It is
    ''' skipped when error icons are off, when nothing is registered or when there are no rows.
    ''' </summary>
    Private Sub RefreshErrProvider()
        If NoErrorProvider Then Exit Sub

        If mcolCXControlData Is Nothing Then Exit Sub
        If mcolCXControlData.Count = 0 Then Exit Sub
        If DataSource.Count = 0 Then Exit Sub

        Dim aDictory As DictionaryEntry
        Dim objCXControlData As CXControlData

        Dim strMsg As String
        Dim intIdx As Integer
        Dim objInfo As IDataErrorInfo = Current
        Dim myEnumerator As IDictionaryEnumerator = mcolCXControlData.GetEnumerator
        For intIdx = 0 To mcolCXControlData.Count - 1
            myEnumerator.MoveNext()
            aDictory = myEnumerator.Current
            objCXControlData = CType(aDictory.Value, CXControlData)

            strMsg = objInfo.Item(objCXControlData.PropertyName)
            ErrorPrvd.SetError(objCXControlData.EditControl, strMsg)
        Next
    End Sub
    ''' <summary>
    ''' Read-only collections are bound as given. An empty editable collection is replaced with the
    ''' result of NewObjectData with False. Nothing and non-empty collections pass through
    ''' unchanged.
    ''' </summary>
    Public Overrides Property DataSource() As Csla.Core.SortableCollectionBase

        Get
            Return MyBase.DataSource
        End Get
        Set(ByVal Value As Csla.Core.SortableCollectionBase)
            If Not Value Is Nothing AndAlso Value.GetType.IsSubclassOf(GetType(BO.ReadOnlyCollectionBaseDerived)) Then
                MyBase.DataSource = Value
            ElseIf Not Value Is Nothing AndAlso Value.Count = 0 Then
                MyBase.DataSource = Me.NewObjectData(CType(Value, BusinessCollectionBaseDerived), False)
            Else
                MyBase.DataSource = Value
            End If
        End Set

    End Property
#End Region

#Region " Edit Mode Control via Child Grid "
    ''' <summary>
    ''' Read-only collections are never editable or deletable in the grid. Otherwise rows are
    ''' editable in the grid only while the form is editable and the mode is not uiFormEdit, and
    ''' deletable whenever the form is editable.
    ''' </summary>
    Protected Sub SetChildGridEditMode(ByVal grid As IGrid)

        If grid.DataSource.GetType.IsSubclassOf(GetType(BO.ReadOnlyCollectionBaseDerived)) Then
            grid.Editable = False
            grid.Deletable = False
        Else
            grid.Editable = Editable AndAlso ChildGridEditMode(grid) <> UITypeEnum.uiFormEdit
            grid.Deletable = Editable
        End If

    End Sub
    ''' <summary>
    ''' The default uses the layout's single mode for every grid; override it to vary the mode per
    ''' grid.
    ''' </summary>
    Protected Overridable Default ReadOnly Property ChildGridEditMode(ByVal grid As IGrid) As UITypeEnum
        Get
            Return ObjectLayout.ChildGridEditMode
        End Get
    End Property
#End Region
#Region " IsDirty / IsSaved "
    ''' <summary>
    ''' Child forms report the current row's flag instead of the base state.
    ''' </summary>
    Public Overrides ReadOnly Property IsDirty() As Boolean
        Get
            If DataFormType = CXDataFormType.cdfStandalone Then
                Return MyBase.IsDirty
            Else
                Return IsChildFormDirty
            End If
        End Get
    End Property
#End Region

    ''' <summary>
    ''' On child forms, the row flag is copied from the base dirty state first. Error icons are
    ''' refreshed only when the sender is exactly the form's own object type.
    ''' </summary>
    Protected Overrides Sub BusinessObjectDirtyChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If DataFormType = CXDataFormType.cdfChildForm Then
            Me.IsChildFormDirty = MyBase.IsDirty
        End If
        If sender.GetType Is ObjectType Then
            RefreshErrProvider()
        End If
        MyBase.BusinessObjectDirtyChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Child forms never show Quick Launch.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowQuickLaunch() As Boolean
        Get
            'Quick Launch is used for Document Invocation
            If DataFormType = CXDataFormType.cdfChildForm Then
                Return False
            Else
                Return MyBase.ShowQuickLaunch
            End If
        End Get
    End Property

#Region " Dynamic Control Status Formatter "

    ''' <summary>
    ''' Everything FormatControl was given for one control, kept so that combos can be reloaded and
    ''' edit status reapplied later.
    ''' </summary>
    Private Structure CXControlData
        ''' <summary>
        ''' table property name
        ''' </summary>
        Public PropertyName As String
        ''' <summary>
        ''' data control on form
        ''' </summary>
        ''' <remarks>the control's Name is the key for data controls
        ''' </remarks>
        Public EditControl As Control

        ''' <summary>
        ''' control formatter
        ''' </summary>
        Public formatter As ControlFormatterDelegate
        ''' <summary>
        ''' combo box loader
        ''' </summary>
        Public loader As LoadComboListDelegate
        ''' <summary>
        ''' control status formatter
        ''' </summary>
        Public StatusFormatter As ControlStatusFormatterDelegate
    End Structure

    ''' <summary>
    ''' Calls each control's status formatter with its read-only state: True when the form is not
    ''' editable, else the layout's read-only flag. When EditControl is given, only that control is
    ''' handled and the walk stops at it.
    ''' </summary>
    Protected Sub FormatControlEditStatus(Optional ByVal EditControl As Control = Nothing)

        Dim aDictory As DictionaryEntry
        Dim objCXControlData As CXControlData

        Dim intIdx As Integer

        Dim myEnumerator As IDictionaryEnumerator = mcolCXControlData.GetEnumerator
        For intIdx = 0 To mcolCXControlData.Count - 1
            myEnumerator.MoveNext()
            aDictory = myEnumerator.Current
            objCXControlData = CType(aDictory.Value, CXControlData)
            If objCXControlData.StatusFormatter Is Nothing Then Continue For
            If EditControl Is Nothing Then
                If Editable Then
                    objCXControlData.StatusFormatter.Invoke(objCXControlData.EditControl, ControlReadOnly(objCXControlData.EditControl))
                Else
                    objCXControlData.StatusFormatter.Invoke(objCXControlData.EditControl, True)
                End If
            ElseIf EditControl Is objCXControlData.EditControl Then
                If Editable Then
                    objCXControlData.StatusFormatter.Invoke(objCXControlData.EditControl, ControlReadOnly(objCXControlData.EditControl))
                Else
                    objCXControlData.StatusFormatter.Invoke(objCXControlData.EditControl, True)
                End If
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Finds the control's registration by Name and returns the layout's read-only flag for its
    ''' property.
    ''' </summary>
    Protected Overridable ReadOnly Property ControlReadOnly(ByVal EditControl As Control) As Boolean
        Get
            Dim objCXControlData As CXControlData
            objCXControlData = mcolCXControlData.Item(EditControl.Name)
            Return ObjectLayout.Columns(objCXControlData.PropertyName).FieldReadOnly
        End Get
    End Property

#End Region

    Protected Friend Overrides Function InvokeToolAction(ByVal ToolKey As String, Optional ByVal Pushed As Boolean = False, Optional ByVal CustomArgs As Object = Nothing) As Boolean

        Select Case ToolKey
            Case BK_EDIT
                If MyBase.InvokeToolAction(ToolKey, Pushed, CustomArgs) Then

                    ' Entering edit on a child form also puts a non-editable parent form into edit
                    ' mode.
                    If Me.DataFormType = CXDataFormType.cdfChildForm AndAlso Not ParentDataForm Is Nothing AndAlso _
                        Not ParentDataForm.Editable Then
                        ParentDataForm.InvokeToolAction(ToolKey, Pushed, CustomArgs)
                    End If
                    Return True
                End If
            Case BK_REFRESH, BK_NEXT, BK_PREVIOUS, BK_FIND, BK_FIRST, BK_LAST
                ' Navigation and refresh are refused with a message while the form is not editing
                ' and has child forms open; True is then returned without calling the base action.
                If Not Editable Then
                    If Me.DataFormChildren.Count > 0 Then
                        MsgBox(mobjApp.LoadResString("ID_msg_InvalidwhenHasChildForms"))
                        Return True
                    End If
                End If
                Return MyBase.InvokeToolAction(ToolKey, Pushed, CustomArgs)
            Case Else
                Return MyBase.InvokeToolAction(ToolKey, Pushed, CustomArgs)
        End Select
    End Function


    ''' <summary>
    '''  Overrides <see cref="CXBaseForm.Delete()">CXBaseForm.Delete()</see> to
    '''  ask a confirmation before acutal delete.
    ''' </summary>
    Public Overrides Sub Delete()


        Dim strMsg As String
        strMsg = mobjApp.LoadResString("ID_msg_ConfirmDeletion")
        ' No is the default button, so pressing Enter does not delete.
        Select Case MsgBox(strMsg, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            Case MsgBoxResult.Yes
                ' The row's status entries are removed before the base delete so that the lists
                ' stay aligned with the rows.
                If DataFormType = CXDataFormType.cdfChildForm Then
                    mChildFormDirtyStatus.RemoveAt(Position)
                    mChildFormSavedStatus.RemoveAt(Position)
                End If
                MyBase.Delete()
                ' The deletion is saved at once through AcceptChanges.
                AcceptChanges()
            Case MsgBoxResult.No

        End Select
    End Sub

    ''' <summary>
    ''' Rebinds the off-screen, disabled chkIsDirty to the current record's IsDirty on every bind,
    ''' unless AutoRefreshDataBinding is overridden to False.
    ''' </summary>
    Public Overrides Sub DataBind()
        MyBase.DataBind()
        If AutoRefreshDataBinding Then
            BindField(chkIsDirty, "Checked", Current, "IsDirty")
        End If
    End Sub

    Protected Overridable ReadOnly Property AutoRefreshDataBinding() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Replaces any binding of the same control property, since DataBindings.Add throws when that
    ''' property is already bound. The loop runs backwards so that removals do not shift entries not
    ''' yet checked.
    ''' </summary>
    Protected Sub BindField(ByVal control As Control, ByVal propertyName As String, _
                ByVal dataSource As Object, ByVal dataMember As String)
        Dim i As Integer

        For i = control.DataBindings.Count - 1 To 0 Step -1
            If control.DataBindings.Item(i).PropertyName = propertyName Then
                control.DataBindings.Remove(control.DataBindings.Item(i))
            End If
        Next
        control.DataBindings.Add(propertyName, dataSource, dataMember)
    End Sub

    ''' <summary>
    ''' Unregisters from the parent, closes every child form and unhooks the records' events. On a
    ''' child form, it also drops the current row if that row was never accepted, then notifies the
    ''' parent.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        MyBase.OnClosed(e)
        If Not Me.ParentDataForm Is Nothing Then Me.ParentDataForm.RemoveDataFormChild(Me)
        While DataFormChildren.Count <> 0
            Dim frmChild As Form = CType(DataFormChildren.Item(0), Form)
            ' The child is removed from the list before Close, so the loop ends even if Close does
            ' not remove it.
            DataFormChildren.Remove(frmChild)
            frmChild.Close()
        End While

        If Not DataSource Is Nothing Then
            For Each objBuss As BO.BusinessBaseDerived In DataSource
                RemoveHandler objBuss.CustomObjectError, AddressOf BusinessObjectCustomError
                RemoveHandler objBuss.IsDirtyChanged, AddressOf BusinessObjectDirtyChanged
            Next
        End If

        ' A row that was not accepted is removed from the shared collection.
        If DataFormType = CXDataFormType.cdfChildForm AndAlso DataSource.Count > 0 AndAlso Not IsChildFormSaved Then
            DataSource.RemoveAt(Position)
            If Not Caller Is Nothing Then Caller.Invoke()
        End If
        mcolCXControlData = Nothing

    End Sub

    ''' <summary>
    ''' Adds a new record at the end. On a child form, it gives the record the parent's keys and
    ''' clean, unsaved status entries. It then hooks the record's events, moves to it and switches
    ''' to edit mode.
    ''' </summary>
    Public Overrides Sub Insert()
        Dim newBuss As BusinessBaseDerived

        newBuss = CType(DataSource, IBindingList).AddNew

        If DataFormType = CXDataFormType.cdfChildForm Then
            newBuss.FillWithParentKeys(ParentDataForm.Current)

            mChildFormDirtyStatus.Add(False)
            mChildFormSavedStatus.Add(False)
        End If

        AddHandler newBuss.CustomObjectError, AddressOf BusinessObjectCustomError
        AddHandler newBuss.IsDirtyChanged, AddressOf BusinessObjectDirtyChanged

        Position = DataSource.Count - 1

        If Not Editable Then
            Editable = True
        End If
    End Sub
End Class
End Namespace
