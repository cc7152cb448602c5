Imports VelreLor.BusinessObject.CXBaseObject.CXObjectEnum
Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject.Filters

Imports Microsoft.Win32

Namespace Forms.Search
Partial Public Class CXQuickLaunch
	Inherits System.Windows.Forms.UserControl

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	#Region " Private Fields "
		''' <summary>
		''' These initializers run after MyBase.New but before InitializeComponent, so the status
		''' colour and font are the control's values at that moment, not the bold Tahoma font the
		''' designer assigns afterwards.
		''' </summary>
		Private mStatusForeColor As Color = Me.ForeColor
		Private mStatusFont As Font = Me.Font
		Private mStatusText As String = String.Empty
	#End Region


	#Region " Public Properties "

		''' <summary>
		''' Each status setter calls Invalidate and then Update, so the control repaints at once
		''' instead of waiting for the next paint message.
		''' </summary>
		Public Property StatusForeColor() As Color
			Get
				Return mStatusForeColor
			End Get
			Set(ByVal Value As Color)
				mStatusForeColor = Value
				Me.Invalidate()
				Me.Update()
			End Set
		End Property

		Public Property StatusFont() As Font
			Get
				Return mStatusFont
			End Get
			Set(ByVal Value As Font)
				mStatusFont = Value
				Me.Invalidate()
				Me.Update()
			End Set
		End Property

		Public Property StatusText() As String
			Get
				Return mStatusText
			End Get
			Set(ByVal Value As String)
				mStatusText = Value
				Me.Invalidate()
				Me.Update()
			End Set
		End Property

	#End Region

		''' <summary>
		''' The registry path is built under the current user key and includes the parent form's
		''' application title, so each application keeps its own set of remembered fields.
		''' </summary>
		Private ReadOnly Property GetPath() As String
			Get
				Dim objForm As CXWinFormBase = Me.ParentForm
				Return "Software\VelreLorGenerated\" & objForm.mobjApp.GetLayout.ApplicationTitle & "\QuickLaunch"
			End Get
		End Property

		Private Const CON_TITLE As String = "Quick Launch - "
		''' <summary>
		''' Reads or writes the remembered search field, stored under the parent form's
		''' ObjectType.Name, so each business object type has its own choice.
		''' </summary>
		Private Property LaunchField() As String
			Get
				Dim oReg As RegistryKey
				Dim objValue As Object

				Dim objForm As CXWinFormBase = Me.ParentForm
				' CreateSubKey opens the key if it exists and creates it otherwise, so even a
				' first read leaves the key in the registry.
				oReg = Registry.CurrentUser.CreateSubKey(GetPath)
				objValue = oReg.GetValue(objForm.ObjectType.Name)
				oReg.Close()

				If Not (objValue Is Nothing) Then
					Return CStr(objValue)
				End If

				' With no stored value, the first layout column's FieldName is used as the
				' default.
				Return objForm.ObjectLayout.Columns(0).FieldName

			End Get
			Set(ByVal Value As String)
				Dim objForm As CXWinFormBase = Me.ParentForm
				Dim oReg As RegistryKey = Registry.CurrentUser.CreateSubKey(GetPath)
				oReg.SetValue(objForm.ObjectType.Name, Value)
				oReg.Close()
				objForm = Nothing
			End Set
		End Property

		''' <summary>
		''' Field names in the same order as the context menu items, so a menu item's Index maps
		''' directly to its field.
		''' </summary>
		Private mfields() As String
		''' <summary>
		''' True while the "..." button is held down; OnPaint then draws it pushed.
		''' </summary>
		Private mDrop As Boolean = False
		''' <summary>
		''' The single value editor currently hosted; BindSearch replaces it whenever the search
		''' field changes.
		''' </summary>
		Private mctlValue1 As Control
		''' <summary>
		''' Area of the "..." button, just right of the value editor; it stays empty until OnPaint
		''' first places an editor, so no button is drawn or clicked before then.
		''' </summary>
		Private mRectButton As Rectangle
		''' <summary>
		''' Menu index of the checked item, or -1 when none is checked.
		''' </summary>
		Private mintLastCheck As Integer = -1

		''' <summary>
		''' Shows the field's caption and swaps the editor: Select fields get a lookup combo, all
		''' others a typed editor.
		''' </summary>
		Private Sub BindSearch(ByVal FieldToLaunch As String)

			Dim objFld As CXField

			Dim objForm As CXWinFormBase = Me.ParentForm
			Dim objCol As CXColumns = objForm.ObjectLayout.Columns

			objFld = objCol.Item(FieldToLaunch)
			Me.Text = objFld.FieldCaptionText

			If Not (mctlValue1 Is Nothing) Then
				Me.Controls.Remove(mctlValue1)
				mctlValue1.Dispose()
				mctlValue1 = Nothing
			End If

			If objFld.FieldControlCategory = FieldControlCategoryEnum.Select Then
				Dim objDS As DataView

				Try
					' Binds to a copy of the lookup domain's first table with its row filter
					' cleared, so the combo lists every row without altering the source data.
					objDS = objFld.FieldLookupDomain(objForm.mobjApp.CreateObjectEx(objForm.ObjectLayout.Name)).Table.DataSet.Copy().Tables(0).DefaultView
					objDS.RowFilter = String.Empty
				Catch
					objDS = Nothing
				End Try
				' If building the view failed, objDS is Nothing at this point.
				InitCombo(objFld, objDS)
			Else
				InitControls(objFld)
			End If

			mDrop = False
			Me.Invalidate()
			Me.Update()

		End Sub

		''' <summary>
		''' Fills the field menu and binds the remembered field, but only once: after an editor
		''' exists, later calls return early.
		''' </summary>
		Public Sub Init()

			Dim objFld As CXField
			Dim objMenu As MenuItem

			Dim strValue As String = LaunchField
			' The remembered field is still read from the registry before this early exit.
			If Not (mctlValue1 Is Nothing) Then
				Exit Sub
			End If

			cm.MenuItems.Clear()

			Dim i, count As Integer

			Dim objForm As CXWinFormBase = Me.ParentForm
			Dim objCol As CXColumns = objForm.ObjectLayout.Columns
			' A saved field no longer in the layout gives way to the first column, which is saved.
			If objCol.Item(strValue) Is Nothing Then
				strValue = objCol.Item(0).FieldName
				LaunchField = strValue
			End If

			' Fields marked NotSearchable get no menu item, so menu positions and mfields indexes
			' count searchable fields only.
			For i = 1 To objCol.Count
				objFld = objCol.Item(i - 1)
				If objFld.NotSearchable = False Then
					objMenu = New MenuItem(objFld.FieldCaptionText, New EventHandler(AddressOf LaunchFieldClick))
					' The remembered field is matched without regard to case. Its menu position is
					' the value of count before the increment.
					If StrComp(objFld.FieldName, strValue, CompareMethod.Text) = 0 Then
						objMenu.Checked = True
						mintLastCheck = count
					End If

					count += 1
					' The array grows by one for each searchable field, keeping it the same length
					' as the menu.
					ReDim Preserve mfields(count - 1)
					mfields(count - 1) = objFld.FieldName
					cm.MenuItems.Add(objMenu)
				End If
			Next
			objForm = Nothing

			' Binds the remembered field even if no menu item matched it.
			BindSearch(strValue)

		End Sub

		''' <summary>
		''' Draws left to right: a gradient background and border, the icon, the bold title, the
		''' field caption box, the editor and its "..." button. A status text is right-aligned last.
		''' For the designer height of 136, the 16-pixel icon is drawn at y = (136 - 16) / 2 = 60.
		''' </summary>
		Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

			Dim g As Graphics = e.Graphics
			Dim backrectangle As New Rectangle(0, 0, Me.Width, Me.Height)
			Dim r As Rectangle = backrectangle
			Dim c1 As Color
			Dim c2 As Color

			If Me.Enabled = True Then
				c1 = Color.FromArgb(&HF9, &HF9, &HFF)
				c2 = Color.FromArgb(&H9F, &H9D, &HB9)
			Else
				c1 = SystemColors.Control
				c2 = SystemColors.ControlDark
			End If

			Dim b1 As Brush = New Drawing2D.LinearGradientBrush(r, c1, c2, Drawing2D.LinearGradientMode.Vertical)

			g.FillRectangle(b1, r)
			ControlPaint.DrawBorder(g, r, SystemColors.ControlDarkDark, ButtonBorderStyle.Solid)

			'Draw Quick Launch Image
			g.DrawImage(im.Images(0), New Point(4, CInt((Me.Height - 16) / 2)))

			'Draw Quick Launch Caption
			Dim bname As New SolidBrush(Me.ForeColor)
			' Each label moves xpos past its measured width, so the caption box and editor follow
			' the text whatever the font size.
			Dim f As New Font(Me.Font, FontStyle.Bold)
			Dim textSize As SizeF

			textSize = g.MeasureString(CON_TITLE, f)
			Dim xpos As Integer = 22
			g.DrawString(CON_TITLE, f, bname, xpos, (Me.Height - textSize.Height) / 2)
			xpos += (textSize.Width + 2)
			f.Dispose()

			'Draw Search Field Name
			f = New Font(Me.Font, FontStyle.Italic)
			textSize = g.MeasureString(Me.Text, f)

			' The caption box is 4 pixels wider and taller than the text and is centred
			' vertically.
			r = New Rectangle(xpos, (Me.Height - textSize.Height - 4) / 2, textSize.Width + 4, textSize.Height + 4)

			Dim bb As New SolidBrush(Color.Black)
			xpos += 2
			g.FillRectangle(bb, r)
			bb.Dispose()

			bb = New SolidBrush(Color.PeachPuff)
			' Painting black and then the peach fill inset by one pixel leaves a 1-pixel black
			' border.
			r.Inflate(-1, -1)
			g.FillRectangle(bb, r)
			bb.Dispose()

			g.DrawString(Me.Text, f, bname, xpos, (Me.Height - textSize.Height) / 2)
			xpos += (textSize.Width + 4)
			f.Dispose()

			' A new editor is only positioned while it is still hidden, so layout runs once per
			' editor, on the first paint after BindSearch.
			If Not (mctlValue1 Is Nothing) Then
				If mctlValue1.Visible = False Then
					mctlValue1.Size = New Size(190, 21)
					mctlValue1.Location = New Point(xpos, (Me.Height - mctlValue1.Height) / 2)
					mctlValue1.Visible = True
					' The button is 21 pixels wide and as tall as the editor, sitting flush
					' against its right edge.
					mRectButton = New Rectangle(mctlValue1.Location.X + mctlValue1.Width, mctlValue1.Location.Y, 21, mctlValue1.Height)
				End If
			End If

			If mRectButton.Width > 0 Then
				If mDrop = True Then
					ControlPaint.DrawButton(g, mRectButton, ButtonState.Pushed)
				Else
					ControlPaint.DrawButton(g, mRectButton, ButtonState.Normal)
				End If

				Dim size1 As SizeF = g.MeasureString("...", Me.Font)
				g.DrawString("...", Me.Font, bname, (mRectButton.X + ((mRectButton.Width - size1.Width) / 2)), (mRectButton.Y + ((mRectButton.Height - size1.Height) / 2)))
			End If

			bname.Dispose()
			b1.Dispose()

			' The status text is drawn 2 pixels from the right edge and centred vertically.
			If StatusText <> String.Empty Then
				textSize = g.MeasureString(StatusText, StatusFont)
				bname = New SolidBrush(StatusForeColor)
				g.DrawString(StatusText, StatusFont, bname, (Me.Width - textSize.Width - 2), ((Me.Height - textSize.Height) / 2))
			End If
			bname.Dispose()
			MyBase.OnPaint(e)

		End Sub

		''' <summary>
		''' Stores the chosen field, rebuilds the editor, and moves the check mark from the previous
		''' item to this one.
		''' </summary>
		Private Sub LaunchFieldClick(ByVal sender As Object, ByVal e As System.EventArgs)

			Dim objSelectedItem As MenuItem = CType(sender, MenuItem)
			' The item's Index looks up the field name in mfields.
			Dim FieldToLaunch As String = mfields(objSelectedItem.Index)

			LaunchField = FieldToLaunch
			BindSearch(FieldToLaunch)

			If mintLastCheck <> -1 Then
				cm.MenuItems(mintLastCheck).Checked = False
			End If

			objSelectedItem.Checked = True

			mintLastCheck = objSelectedItem.Index

		End Sub

		''' <summary>
		''' The parent form may supply its own editor; only if it returns Nothing is a built-in
		''' editor chosen by category.
		''' </summary>
		Private Sub InitControls(ByVal objFld As CXField)

			If Me.ParentForm.GetType.IsSubclassOf(GetType(CXWinFormBase)) Then
				Dim objForm As CXWinFormBase = CType(Me.ParentForm, CXWinFormBase)
				mctlValue1 = objForm.CustomSearchControl(objFld, Nothing, Nothing)
				If Not (mctlValue1 Is Nothing) Then
					mctlValue1.Visible = False
					Me.Controls.Add(mctlValue1)
					AddHandler mctlValue1.KeyUp, AddressOf Common_KeyUp
					Exit Sub
				End If
			End If

			' Date pickers search on click or Enter, the YesNo box only on click, and the text box
			' only on Enter.
			Select Case objFld.FieldControlCategory
				Case FieldControlCategoryEnum.DateTime
					mctlValue1 = New Windows.Controls.CXDateTimePicker
					mctlValue1.Visible = False
					Me.Controls.Add(mctlValue1)
					With CType(mctlValue1, Windows.Controls.CXDateTimePicker)
						.Format = DateTimePickerFormat.Long
						.ShowCheckBox = True
					End With
					AddHandler mctlValue1.Click, AddressOf Common_Click
					AddHandler mctlValue1.KeyUp, AddressOf Common_KeyUp

				Case FieldControlCategoryEnum.DateTimeOnly
					mctlValue1 = New Windows.Controls.CXDateTimePicker
					mctlValue1.Visible = False
					Me.Controls.Add(mctlValue1)
					With CType(mctlValue1, Windows.Controls.CXDateTimePicker)
						.Format = DateTimePickerFormat.Time
						.ShowCheckBox = True
						.ShowUpDown = True
					End With
					AddHandler mctlValue1.Click, AddressOf Common_Click
					AddHandler mctlValue1.KeyUp, AddressOf Common_KeyUp

				' The three-state box starts with CheckValue set to DBNull.
				Case FieldControlCategoryEnum.YesNo
					mctlValue1 = New CXSearchField.CXSearchCheckBox
					mctlValue1.Visible = False
					Me.Controls.Add(mctlValue1)
					With CType(mctlValue1, CXSearchField.CXSearchCheckBox)
						.ThreeState = True
						.CheckValue = Convert.DBNull
					End With
					AddHandler mctlValue1.Click, AddressOf Common_Click

				Case Else
					mctlValue1 = New TextBox
					mctlValue1.Visible = False
					Me.Controls.Add(mctlValue1)
					AddHandler mctlValue1.KeyUp, AddressOf Common_KeyUp
			End Select

		End Sub

		''' <summary>
		''' Builds the lookup editor: the form's custom control if it supplies one, otherwise a
		''' ComboBox.
		''' </summary>
		Private Sub InitCombo(ByVal objFld As CXField, ByVal objDS As DataView)

			If Me.ParentForm.GetType.IsSubclassOf(GetType(CXWinFormBase)) Then
				Dim objForm As CXWinFormBase = CType(Me.ParentForm, CXWinFormBase)
				mctlValue1 = objForm.CustomSearchControl(objFld, objDS, AddressOf ComboSelectedValueChanged)
				If Not (mctlValue1 Is Nothing) Then
					mctlValue1.Visible = False
					Me.Controls.Add(mctlValue1)
					Exit Sub
				End If
			End If

			Try
				mctlValue1 = New ComboBox
				mctlValue1.Visible = False
				Me.Controls.Add(mctlValue1)
				With CType(mctlValue1, ComboBox)
					' The first table column becomes the value and the second the display text.
					.DataSource = objDS
					.ValueMember = objDS.Table.Columns(0).ColumnName
					.DisplayMember = objDS.Table.Columns(1).ColumnName
					.Text = ""
				End With
				' The handler is attached only after the DataSource is set, so binding the data
				' does not start a search.
				AddHandler CType(mctlValue1, ComboBox).SelectedValueChanged, AddressOf ComboSelectedValueChanged
			Catch ex As Exception
				MsgBox(ex.Message)
			End Try

		End Sub

		''' <summary>
		''' A press inside the button rectangle only sets the pushed look; the menu opens on
		''' release.
		''' </summary>
		Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)

			If mRectButton.Contains(New Point(e.X, e.Y)) Then
				Dim g As Graphics = Me.CreateGraphics()
				g.Dispose()
				mDrop = True
				Me.Invalidate()
				Me.Update()
			End If

		End Sub

		''' <summary>
		''' Releasing over the button shows the field menu directly below it.
		''' </summary>
		Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)

			If mRectButton.Contains(New Point(e.X, e.Y)) Then
				cm.Show(Me, New Point(mRectButton.X, mRectButton.Y + mRectButton.Height))
				Me.Select()
			End If

			If mDrop = True Then
				mDrop = False
				Me.Invalidate()
				Me.Update()
			End If

		End Sub

		''' <summary>
		''' Leaving the control while the button is pressed puts it back to its normal look.
		''' </summary>
		Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
			If mDrop = True Then
				mDrop = False
				Me.Invalidate()
				Me.Update()
			End If

		End Sub

		Private Sub ComboSelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
			Common_Click(sender, EventArgs.Empty)
		End Sub

		''' <summary>
		''' Builds one range filter on the current field, using its database name with the table
		''' name, and makes the parent form reload its records with it. The field is read from the
		''' registry again on each search.
		''' </summary>
		Private Sub Common_Click(ByVal sender As Object, ByVal e As EventArgs)

			Dim objForm As CXWinFormBase = CType(Me.ParentForm, CXWinFormBase)
			Dim filters As New CXFilters
			Dim filter As New CXRangeFilter
			Dim Value As Object
			Dim oper As ConditionOperator

			' The editor is passed as the control to parse.
			Dim objFld As CXField = objForm.ObjectLayout.Columns(LaunchField)
			ParseLauncher(sender, Value, oper)
			filter.ColumnNameIncludeTableName = True
			filter.ColumnName = objFld.DBNameIncludeTableName
			filter.Operator = oper
			filter.Value1 = Value
			filters.Add(filter)

			objForm.Initialize(objForm.mobjApp, objForm.ObjectType, filters, False)

		End Sub

		''' <summary>
		''' Only the Enter key starts a search.
		''' </summary>
		Private Sub Common_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
			Select Case e.KeyCode
				Case Keys.Enter
					Common_Click(sender, EventArgs.Empty)
					e.Handled = True
			End Select
		End Sub

		''' <summary>
		''' A combo, search check box or date picker always uses IsEqualTo with its selected value.
		''' A text box is parsed for an operator. Any other control leaves Value as Nothing and Oper
		''' at its default.
		''' </summary>
		Private Sub ParseLauncher(ByVal ctl As Control, ByRef Value As Object, ByRef Oper As ConditionOperator)

			If TypeOf ctl Is System.Windows.Forms.ComboBox Then
				Oper = ConditionOperator.IsEqualTo
				Value = CType(ctl, ComboBox).SelectedValue
			ElseIf TypeOf ctl Is System.Windows.Forms.TextBox Then
				ParseText(ctl.Text, Value, Oper)
			ElseIf TypeOf ctl Is CXSearchField.CXSearchCheckBox Then
				Oper = ConditionOperator.IsEqualTo
				Value = CType(ctl, CXSearchField.CXSearchCheckBox).CheckValue
			ElseIf TypeOf ctl Is Windows.Controls.CXDateTimePicker Then
				Oper = ConditionOperator.IsEqualTo
				Value = CType(ctl, Windows.Controls.CXDateTimePicker).ValueEx
			End If

		End Sub

		''' <summary>
		''' Reads a leading operator from the trimmed text. Two-character operators are tried first,
		''' so "&lt;=" is never taken as "&lt;".
		''' </summary>
		Private Sub ParseText(ByVal strText As String, ByRef Value As String, ByRef Oper As ConditionOperator)

			strText = strText.Trim
			Dim strFirst1 As String
			If strText.Length > 0 Then
				strFirst1 = strText.Substring(0, 1)
			End If
			Dim strFirst2 As String
			If strText.Length > 1 Then
				strFirst2 = strText.Substring(0, 2)
			End If

			' With no operator prefix, the whole trimmed text is matched with IsEqualTo. Empty
			' text gives an empty value.
			Value = strText
			Oper = ConditionOperator.IsEqualTo

			' ">=10" gives IsGreaterThanOrEqualTo with "10", and "<> a" gives IsNotEqualTo with
			' "a".
			Select Case strFirst2
				Case "<>"
					Oper = ConditionOperator.IsNotEqualTo
					Value = strText.Substring(2).Trim
				Case ">="
					Oper = ConditionOperator.IsGreaterThanOrEqualTo
					Value = strText.Substring(2).Trim
				Case "<="
					Oper = ConditionOperator.IsLessThanOrEqualTo
					Value = strText.Substring(2).Trim
				Case Else
					' "<5" matches no two-character case, so it gives IsLessThan with "5". "=abc"
					' gives IsEqualTo with "abc".
					Select Case strFirst1
						Case "<"
							Oper = ConditionOperator.IsLessThan
							Value = strText.Substring(1).Trim
						Case ">"
							Oper = ConditionOperator.IsGreaterThan
							Value = strText.Substring(1).Trim
						Case "="
							Oper = ConditionOperator.IsEqualTo
							Value = strText.Substring(1).Trim
					End Select
			End Select

			' Only an equality becomes a pattern match. "ab%" and "=ab%" both give IsLike with
			' "ab%", while "<>ab%" stays IsNotEqualTo.
			If Oper = ConditionOperator.IsEqualTo Then
				If InStr(strText, "%") Then
					' Text containing "%%" stays IsEqualTo, so its percent signs are compared as
					' written.
					If InStr(strText, "%%") Then
						Exit Sub
					End If
					Oper = ConditionOperator.IsLike
				End If
			End If

		End Sub

	End Class
End Namespace
