Imports VelreLor.BusinessObject.Filters
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Controls

Namespace Forms.Search
    ''' <summary>
    ''' One line of the search form: the field caption, an operator list and one value editor (two
    ''' for Between and NotBetween), bound to one row of the search form's filter table (columns 0
    ''' ColumnName, 1 Operator, 2 Value1, 3 Value2, 4 ColumnCaption, 5 IsDateType, 6 DataType).
    ''' Initialize shows the row; UpdateData writes the editors back into it, an empty editor as
    ''' DBNull, so an empty field carries no value and adds no condition.
    ''' </summary>
    Public Class CXSearchField
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Three-state check box for Boolean fields: CheckValue is True or False, or DBNull while
        ''' the box is indeterminate (no value).
        ''' </summary>
        Public Class CXSearchCheckBox
            Inherits System.Windows.Forms.CheckBox

            Public Property CheckValue() As Object
                Get
                    Select Case CheckState
                        Case System.Windows.Forms.CheckState.Checked
                            Return True
                        Case System.Windows.Forms.CheckState.Unchecked
                            Return False
                        Case Else
                            Return DBNull.Value
                    End Select
                End Get
                Set(ByVal Value As Object)
                    If Value Is Nothing OrElse IsDBNull(Value) Then
                        ThreeState = True
                        CheckState = System.Windows.Forms.CheckState.Indeterminate
                    ElseIf CBool(Value) Then
                        CheckState = System.Windows.Forms.CheckState.Checked
                    Else
                        CheckState = System.Windows.Forms.CheckState.Unchecked
                    End If
                End Set
            End Property
        End Class

        Private Const OperatorWidth As Integer = 96
        Private Const Gap As Integer = 4

        Private WithEvents lblCaption As Label
        Private WithEvents cboOperator As ComboBox
        Private mctlValue1 As Control
        Private mctlValue2 As Control
        Private mRow As DataRowView

        Public Sub New()
            MyBase.New()
            lblCaption = New Label
            lblCaption.AutoSize = False
            lblCaption.TextAlign = ContentAlignment.MiddleLeft
            cboOperator = New ComboBox
            cboOperator.DropDownStyle = ComboBoxStyle.DropDownList
            ' An own binding context lets the operator be selected before the line is on a form.
            cboOperator.BindingContext = New BindingContext
            cboOperator.DisplayMember = "Text"
            cboOperator.ValueMember = "Value"
            cboOperator.DataSource = OperatorTable()
            Controls.Add(lblCaption)
            Controls.Add(cboOperator)
        End Sub

        ''' <summary>
        ''' The operators offered, in ConditionOperator order, with the text shown for each.
        ''' </summary>
        Private Shared Function OperatorTable() As DataTable
            Dim dt As New DataTable("Operators")
            dt.Columns.Add("Value", GetType(Integer))
            dt.Columns.Add("Text", GetType(String))
            dt.Rows.Add(ConditionOperator.Equal, "=")
            dt.Rows.Add(ConditionOperator.NotEqual, "<>")
            dt.Rows.Add(ConditionOperator.GreaterThan, ">")
            dt.Rows.Add(ConditionOperator.GreaterThanOrEqualTo, ">=")
            dt.Rows.Add(ConditionOperator.LessThan, "<")
            dt.Rows.Add(ConditionOperator.LessThanOrEqualTo, "<=")
            dt.Rows.Add(ConditionOperator.LikeWise, "Like")
            dt.Rows.Add(ConditionOperator.NotContains, "Not Like")
            dt.Rows.Add(ConditionOperator.Between, "Between")
            dt.Rows.Add(ConditionOperator.NotBetween, "Not Between")
            dt.Rows.Add(ConditionOperator.IsNull, "Is Null")
            dt.Rows.Add(ConditionOperator.NotIsNull, "Is Not Null")
            dt.Rows.Add(ConditionOperator.IsEmpty, "Is Empty")
            dt.Rows.Add(ConditionOperator.NotIsEmpty, "Is Not Empty")
            Return dt
        End Function

        ''' <summary>
        ''' Shows one filter row: the caption, its operator and its values in editors chosen by the
        ''' field (a SearchComboBox over lookup when one is given, a three-state check box for check
        ''' box fields, date pickers for date rows, text boxes otherwise).
        ''' </summary>
        Public Sub Initialize(ByVal row As DataRowView, ByVal objFld As CXField, ByVal lookup As DataView)
            mRow = row
            lblCaption.Text = CStr(IIf(IsDBNull(row("ColumnCaption")), String.Empty, row("ColumnCaption")))

            mctlValue1 = CreateEditor(objFld, lookup)
            mctlValue2 = CreateEditor(objFld, lookup)
            Controls.Add(mctlValue1)
            Controls.Add(mctlValue2)
            SetEditorValue(mctlValue1, row("Value1"))
            SetEditorValue(mctlValue2, row("Value2"))

            cboOperator.SelectedValue = CInt(row("Operator"))
            ShowSecondValue()

            ' The widest caption on the form decides where every operator list starts.
            Dim frm As CXSearchForm = TryCast(FindForm(), CXSearchForm)
            Dim intWidth As Integer = TextRenderer.MeasureText(lblCaption.Text, Font).Width + Gap
            If Not frm Is Nothing AndAlso frm.MaxLabelWidth < intWidth Then frm.MaxLabelWidth = intWidth
            SizeIt()
        End Sub

        Private Function CreateEditor(ByVal objFld As CXField, ByVal lookup As DataView) As Control
            If Not lookup Is Nothing Then
                Dim cbo As New SearchComboBox
                With cbo.ComboBox1
                    .BindingContext = New BindingContext
                    .DropDownStyle = ComboBoxStyle.DropDownList
                    .DataSource = lookup.Table.Copy.DefaultView
                    .ValueMember = lookup.Table.Columns(0).ColumnName
                    .DisplayMember = lookup.Table.Columns(1).ColumnName
                End With
                Return cbo
            End If
            Select Case objFld.FieldControlCategory
                Case FieldControlCategoryEnum.fcCheckBox
                    Dim chk As New CXSearchCheckBox
                    chk.ThreeState = True
                    chk.CheckValue = DBNull.Value
                    Return chk
                Case FieldControlCategoryEnum.fcCalendar, FieldControlCategoryEnum.fcTime
                    Dim dtp As New CXDateTimePicker
                    dtp.ShowCheckBox = True
                    If objFld.FieldControlCategory = FieldControlCategoryEnum.fcTime Then
                        dtp.Format = DateTimePickerFormat.Time
                        dtp.ShowUpDown = True
                    Else
                        dtp.Format = DateTimePickerFormat.Short
                    End If
                    dtp.Checked = False
                    Return dtp
                Case Else
                    Return New TextBox
            End Select
        End Function

        ''' <summary>
        ''' Shows a stored value (text, or DBNull for none) in an editor.
        ''' </summary>
        Private Shared Sub SetEditorValue(ByVal ctl As Control, ByVal value As Object)
            Dim empty As Boolean = value Is Nothing OrElse IsDBNull(value) OrElse CStr(value) = String.Empty
            If TypeOf ctl Is SearchComboBox Then
                If empty Then
                    CType(ctl, SearchComboBox).SelectedValue = DBNull.Value
                Else
                    Dim cbo As ComboBox = CType(ctl, SearchComboBox).ComboBox1
                    ' The stored text is matched against the values' text, so "3" finds the value 3.
                    For i As Integer = 0 To cbo.Items.Count - 1
                        If CStr(CType(cbo.DataSource, DataView)(i)(cbo.ValueMember)) = CStr(value) Then
                            CType(ctl, SearchComboBox).SelectedValue = CType(cbo.DataSource, DataView)(i)(cbo.ValueMember)
                            Exit For
                        End If
                    Next
                End If
            ElseIf TypeOf ctl Is CXSearchCheckBox Then
                If empty Then
                    CType(ctl, CXSearchCheckBox).CheckValue = DBNull.Value
                Else
                    CType(ctl, CXSearchCheckBox).CheckValue = CBool(value)
                End If
            ElseIf TypeOf ctl Is CXDateTimePicker Then
                If empty Then
                    CType(ctl, CXDateTimePicker).Checked = False
                Else
                    CType(ctl, CXDateTimePicker).ValueEx = Date.Parse(CStr(value))
                End If
            Else
                If empty Then ctl.Text = String.Empty Else ctl.Text = CStr(value)
            End If
        End Sub

        ''' <summary>
        ''' An editor's value as the text stored in the row, or DBNull when it holds none.
        ''' </summary>
        Private Shared Function GetEditorValue(ByVal ctl As Control) As Object
            Dim value As Object
            If TypeOf ctl Is SearchComboBox Then
                value = CType(ctl, SearchComboBox).SelectedValue
            ElseIf TypeOf ctl Is CXSearchCheckBox Then
                value = CType(ctl, CXSearchCheckBox).CheckValue
            ElseIf TypeOf ctl Is CXDateTimePicker Then
                value = CType(ctl, CXDateTimePicker).ValueEx
            Else
                value = ctl.Text.Trim
            End If
            If value Is Nothing OrElse IsDBNull(value) OrElse CStr(value) = String.Empty Then Return DBNull.Value
            Return CStr(value)
        End Function

        Private ReadOnly Property IsRange() As Boolean
            Get
                If cboOperator.SelectedValue Is Nothing Then Return False
                Dim op As ConditionOperator = CType(cboOperator.SelectedValue, ConditionOperator)
                Return op = ConditionOperator.Between OrElse op = ConditionOperator.NotBetween
            End Get
        End Property

        Private Sub ShowSecondValue()
            If Not mctlValue2 Is Nothing Then mctlValue2.Visible = IsRange
            SizeIt()
        End Sub

        Private Sub cboOperator_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOperator.SelectedIndexChanged
            ShowSecondValue()
        End Sub

        ''' <summary>
        ''' Writes the chosen operator and the editors' values into the bound row; the second value
        ''' is kept only for Between and NotBetween.
        ''' </summary>
        Public Sub UpdateData()
            If mRow Is Nothing Then Return
            If Not cboOperator.SelectedValue Is Nothing Then mRow("Operator") = CInt(cboOperator.SelectedValue)
            mRow("Value1") = GetEditorValue(mctlValue1)
            If IsRange Then
                mRow("Value2") = GetEditorValue(mctlValue2)
            Else
                mRow("Value2") = DBNull.Value
            End If
            mRow.EndEdit()
        End Sub

        ''' <summary>
        ''' Lays the line out across the control's width: the caption as wide as the widest caption
        ''' on the search form, then the operator list, then the value editor (or the two value
        ''' editors side by side).
        ''' </summary>
        Public Sub SizeIt()
            Dim intLabel As Integer = TextRenderer.MeasureText(lblCaption.Text, Font).Width + Gap
            Dim frm As CXSearchForm = TryCast(FindForm(), CXSearchForm)
            If Not frm Is Nothing AndAlso frm.MaxLabelWidth > intLabel Then intLabel = frm.MaxLabelWidth
            Dim h As Integer = ClientSize.Height - 2
            lblCaption.SetBounds(0, 1, intLabel, h)
            cboOperator.SetBounds(intLabel, 1, OperatorWidth, h)
            Dim x As Integer = intLabel + OperatorWidth + Gap
            Dim w As Integer = Math.Max(20, ClientSize.Width - x - Gap)
            If mctlValue1 Is Nothing Then Return
            If IsRange Then
                Dim half As Integer = Math.Max(10, (w - Gap) \ 2)
                mctlValue1.SetBounds(x, 1, half, h)
                mctlValue2.SetBounds(x + half + Gap, 1, half, h)
            Else
                mctlValue1.SetBounds(x, 1, w, h)
            End If
        End Sub

        Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
            MyBase.OnResize(e)
            SizeIt()
        End Sub
    End Class
End Namespace
