Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Forms

''' <summary>
''' The per-control helpers the forms hand to CXDataForm.FormatControl: formatters
''' (ControlFormatterDelegate) that apply a field's style, loaders (LoadComboListDelegate) that
''' fill a list control with a field's lookup rows, and status supporters
''' (ControlStatusFormatterDelegate) that lock or unlock a control for browse and edit mode; plus
''' IsRootControl, the form designer's test for controls whose children are not laid out one by
''' one.
''' </summary>
Public Module mControlHelper

#Region "Formatters"

    ''' <summary>
    ''' A DevExpress text editor (a text box): style, then the field's alignment and format.
    ''' </summary>
    Public Sub XtrasTextEditFormatter(ByVal EditControl As Control, ByVal fFont As Font, ByVal fBackColor As Color, ByVal fForeColor As Color, ByVal objFld As CXField)
        ApplyStyle(EditControl, fFont, fBackColor, fForeColor)
        If TypeOf EditControl Is TextBox Then
            CType(EditControl, TextBox).TextAlign = TextAlignOf(objFld)
        End If
        ApplyFieldFormat(EditControl, objFld)
    End Sub

    ''' <summary>
    ''' A plain Windows Forms text box (multi-line notes and descriptions): style, alignment and format.
    ''' </summary>
    Public Sub TextBoxFormatter(ByVal EditControl As Control, ByVal fFont As Font, ByVal fBackColor As Color, ByVal fForeColor As Color, ByVal objFld As CXField)
        ApplyStyle(EditControl, fFont, fBackColor, fForeColor)
        If TypeOf EditControl Is TextBox Then
            CType(EditControl, TextBox).TextAlign = TextAlignOf(objFld)
        End If
        ApplyFieldFormat(EditControl, objFld)
    End Sub

    ''' <summary>
    ''' Any other control (date, lookup, picture, option group): style only.
    ''' </summary>
    Public Sub GeneralControlFormatter(ByVal EditControl As Control, ByVal fFont As Font, ByVal fBackColor As Color, ByVal fForeColor As Color, ByVal objFld As CXField)
        ApplyStyle(EditControl, fFont, fBackColor, fForeColor)
    End Sub

    ''' <summary>
    ''' A check box: font and fore colour; its back colour stays the form's.
    ''' </summary>
    Public Sub CheckBoxFormatter(ByVal EditControl As Control, ByVal fFont As Font, ByVal fBackColor As Color, ByVal fForeColor As Color, ByVal objFld As CXField)
        If Not fFont Is Nothing Then EditControl.Font = fFont
        EditControl.ForeColor = fForeColor
    End Sub

    Private Sub ApplyStyle(ByVal EditControl As Control, ByVal fFont As Font, ByVal fBackColor As Color, ByVal fForeColor As Color)
        If Not fFont Is Nothing Then EditControl.Font = fFont
        If fBackColor <> Color.Empty Then EditControl.BackColor = fBackColor
        If fForeColor <> Color.Empty Then EditControl.ForeColor = fForeColor
    End Sub

    Private Function TextAlignOf(ByVal objFld As CXField) As HorizontalAlignment
        If objFld Is Nothing Then Return HorizontalAlignment.Left
        Select Case objFld.FieldControlAlign
            Case FieldControlAlignEnum.fcRight
                Return HorizontalAlignment.Right
            Case FieldControlAlignEnum.fcCenter
                Return HorizontalAlignment.Center
            Case Else
                Return HorizontalAlignment.Left
        End Select
    End Function

    Private ReadOnly mFormattedControls As New Runtime.CompilerServices.ConditionalWeakTable(Of Control, CXField)

    ''' <summary>
    ''' The control shows its bound value in the field's format (FieldFormat, such as N2), as the
    ''' grids' text columns do, and reads the text back as the bound property's type. The form
    ''' binds the control afresh for each record, so each binding added later takes the format too
    ''' (the control's bindings are hooked once).
    ''' </summary>
    Private Sub ApplyFieldFormat(ByVal EditControl As Control, ByVal objFld As CXField)
        Dim objHooked As CXField
        If objFld Is Nothing OrElse objFld.FieldFormat = Nothing OrElse mFormattedControls.TryGetValue(EditControl, objHooked) Then Return
        mFormattedControls.Add(EditControl, objFld)
        For Each objBinding As Binding In EditControl.DataBindings
            FormatBinding(objBinding)
        Next
        AddHandler EditControl.DataBindings.CollectionChanged, AddressOf FormattedBindingsChanged
    End Sub

    Private Sub FormattedBindingsChanged(ByVal sender As Object, ByVal e As ComponentModel.CollectionChangeEventArgs)
        If e.Action = ComponentModel.CollectionChangeAction.Add Then FormatBinding(CType(e.Element, Binding))
    End Sub

    Private Sub FormatBinding(ByVal objBinding As Binding)
        AddHandler objBinding.Format, AddressOf FormatBoundValue
        AddHandler objBinding.Parse, AddressOf ParseBoundText
        objBinding.ReadValue()
    End Sub

    ''' <summary>
    ''' Shows the value in the FieldFormat of the field its control was formatted for.
    ''' </summary>
    Private Sub FormatBoundValue(ByVal sender As Object, ByVal e As ConvertEventArgs)
        Dim objFld As CXField
        If TypeOf e.Value Is IFormattable AndAlso mFormattedControls.TryGetValue(CType(sender, Binding).Control, objFld) Then
            e.Value = CType(e.Value, IFormattable).ToString(objFld.FieldFormat, Nothing)
        End If
    End Sub

    Private Sub ParseBoundText(ByVal sender As Object, ByVal e As ConvertEventArgs)
        If TypeOf e.Value Is String AndAlso CStr(e.Value) <> String.Empty Then e.Value = Convert.ChangeType(e.Value, e.DesiredType)
    End Sub

#End Region

#Region "Loaders"

    ''' <summary>
    ''' Fills a DevExpress lookup editor with the lookup rows: the first column is the stored value
    ''' and the second the text shown. The control's bindings are suspended first so that filling
    ''' the list does not write into the bound record; LoadComboControl resumes them.
    ''' </summary>
    Public Sub XtrasLookupEditLoader(ByVal EditControl As Control, ByVal dv As DataView, ByVal objFld As CXField)
        SuspendBindings(EditControl)
        If TypeOf EditControl Is DevExpress.XtraEditors.LookUpEdit Then
            With CType(EditControl, DevExpress.XtraEditors.LookUpEdit).Properties
                .DataSource = dv
                .ValueMember = dv.Table.Columns(0).ColumnName
                .DisplayMember = dv.Table.Columns(1).ColumnName
            End With
        Else
            ComboListBoxLoader(EditControl, dv, objFld)
        End If
    End Sub

    ''' <summary>
    ''' Fills a Windows Forms list or combo box with the lookup rows, first column as value and
    ''' second as text, with the control's bindings suspended as in XtrasLookupEditLoader.
    ''' </summary>
    Public Sub ComboListBoxLoader(ByVal EditControl As Control, ByVal dv As DataView, ByVal objFld As CXField)
        SuspendBindings(EditControl)
        If TypeOf EditControl Is ListControl Then
            With CType(EditControl, ListControl)
                .DataSource = dv
                .ValueMember = dv.Table.Columns(0).ColumnName
                .DisplayMember = dv.Table.Columns(1).ColumnName
            End With
        End If
    End Sub

    Private Sub SuspendBindings(ByVal EditControl As Control)
        For Each b As Binding In EditControl.DataBindings
            If Not b.BindingManagerBase Is Nothing Then b.BindingManagerBase.SuspendBinding()
        Next
    End Sub

#End Region

#Region "Status supporters"

    ''' <summary>
    ''' Locks a control by disabling it.
    ''' </summary>
    Public Sub EnabledSupporter(ByVal EditControl As Control, ByVal Locked As Boolean)
        EditControl.Enabled = Not Locked
    End Sub

    ''' <summary>
    ''' Locks a control by making it read-only where it can be (text boxes and editors with a
    ''' ReadOnly setting), so its text can still be selected and copied; other controls are
    ''' disabled.
    ''' </summary>
    Public Sub ReadOnlySupporter(ByVal EditControl As Control, ByVal Locked As Boolean)
        If TypeOf EditControl Is TextBoxBase Then
            CType(EditControl, TextBoxBase).ReadOnly = Locked
            Return
        End If
        Dim prop As System.Reflection.PropertyInfo = EditControl.GetType().GetProperty("ReadOnly")
        If Not prop Is Nothing AndAlso prop.CanWrite AndAlso prop.PropertyType Is GetType(Boolean) Then
            prop.SetValue(EditControl, Locked, Nothing)
        Else
            EditControl.Enabled = Not Locked
        End If
    End Sub

#End Region

#Region "Form designer"

    ''' <summary>
    ''' True for a control the form designer treats as one piece (an editor, a grid, a composite
    ''' control): its inner controls are neither copied into the designer nor saved one by one.
    ''' Forms and the plain containers (panels, group boxes, tab controls and their pages) are not
    ''' root controls, so the fields inside them can be moved.
    ''' </summary>
    Public Function IsRootControl(ByVal ctl As Control) As Boolean
        If TypeOf ctl Is Form Then Return False
        Dim t As Type = ctl.GetType()
        If t Is GetType(Panel) OrElse t Is GetType(GroupBox) OrElse t Is GetType(TabControl) _
           OrElse t Is GetType(TabPage) OrElse t Is GetType(SplitContainer) OrElse t Is GetType(SplitterPanel) Then
            Return False
        End If
        Return True
    End Function

#End Region

End Module
