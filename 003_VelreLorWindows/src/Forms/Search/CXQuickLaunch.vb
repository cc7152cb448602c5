Imports Microsoft.Win32
Imports VelreLor.Windows.Forms
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Forms.Search
Imports VelreLor.Windows.Controls

Namespace Forms.Search
Public Class CXQuickLaunch

    ''' <summary>
    ''' Only runs the designer setup; the field menu and the value editor are built later by Init,
    ''' which needs the control to already sit on its parent form.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each status setter calls Invalidate then Update, so OnPaint redraws the right-aligned status
    ''' text immediately instead of at the next idle paint.
    ''' </summary>
    Public Property StatusForeColor() As Color
        Get
            Return mStatusForeColor
        End Get
        Set(ByVal Value As Color)
            mStatusForeColor = Value
            Invalidate()
            Update()
        End Set
    End Property

    Public Property StatusFont() As Font
        Get
            Return mStatusFont
        End Get
        Set(ByVal Value As Font)
            mStatusFont = Value
            Invalidate()
            Update()
        End Set
    End Property

    Public Property StatusText() As String
        Get
            Return mStatusText
        End Get
        Set(ByVal Value As String)
            mStatusText = Value
            Invalidate()
            Update()
        End Set
    End Property

    ''' <summary>
    ''' Builds a registry subkey path under the current user from the parent form's application
    ''' title, giving each application its own store of remembered fields; the parent form must be a
    ''' CXWinFormBase.
    ''' </summary>
    Private ReadOnly Property GetPath() As String
        Get
            Dim objParent As CXWinFormBase = ParentForm
            Return "Software\VelreLorGenerated\" & objParent.mobjApp.GetLayout.ApplicationTitle & "\QuickLaunch"
        End Get
    End Property

    ''' <summary>
    ''' The remembered search field, stored as one registry value per business object type name
    ''' under GetPath. CreateSubKey opens or creates the key, so a missing key is never an error;
    ''' with no saved value the first layout column's field name is returned. Example: a form whose
    ''' ObjectType is named Customer keeps its choice in the value named Customer.
    ''' </summary>
    Private Property LaunchField() As String
        Get
            Dim objParent As CXWinFormBase = ParentForm

            Dim objkey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(GetPath)

            Dim strSavedField As Object = objkey.GetValue(objParent.ObjectType.Name)
            objkey.Close()
            If Not strSavedField Is Nothing Then
                Return CType(strSavedField, String)
            Else
                Return objParent.ObjectLayout.Columns(0).FieldName
            End If
        End Get
        Set(ByVal Value As String)
            Dim objParent As CXWinFormBase = ParentForm
            Dim objkey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(GetPath)
            ' Overwrites any earlier choice for the same object type, so only the latest pick is
            ' kept.
            objkey.SetValue(objParent.ObjectType.Name, Value)
            objkey.Close()

            objParent = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the value editor for one field: the field caption becomes Text, which OnPaint draws
    ''' in the caption box; the old editor is removed and disposed; then lookup fields get a combo
    ''' and all other fields a typed editor. New editors are created hidden, and OnPaint positions
    ''' and shows them.
    ''' </summary>
    Private Sub BindSearch(ByVal FieldToLaunch As String)
        Dim objParent As CXWinFormBase = ParentForm
        Dim objFld As CXField = objParent.ObjectLayout.Columns(FieldToLaunch)
        Text = objFld.FieldCaptionText

        If Not mctlValue1 Is Nothing Then
            Controls.Remove(mctlValue1)
            mctlValue1.Dispose()
            mctlValue1 = Nothing
        End If

        If objFld.FieldControlCategory = FieldControlCategoryEnum.LookUp Then
            Dim dvw As DataView
            Try
                ' The lookup list comes from a freshly created business object; the data set is
                ' copied so the view's filter does not touch the lookup's own tables, and the row
                ' filter is cleared so every row is listed.
                dvw = objFld.FieldLookupDomain(objParent.mobjApp.CreateObjectEx(objParent.ObjectLayout.Name), CXLookupCallTypeConstants.List).Table.DataSet.Copy.Tables(0).DefaultView
                dvw.RowFilter = String.Empty
            Catch
                ' Any failure loading the lookup passes a Nothing view on to InitCombo.
                dvw = Nothing
            End Try
            InitCombo(objFld, dvw)
        Else
            InitControls(objFld)
        End If
        ' Clears the pushed look of the drop button before the repaint.
        mDrop = False
        Invalidate()
        Update()
    End Sub

    ''' <summary>
    ''' Must be called by the hosting form once the control is parented. It exits early if a value
    ''' editor already exists, so repeated calls do not rebuild the menu; LaunchField is still read
    ''' first, which creates the registry key.
    ''' </summary>
    Public Sub Init()               ' Inicializo la lista de Menus
        Dim strField As String = LaunchField

        If (Not mctlValue1 Is Nothing) Then
            Exit Sub
        End If

        cm.MenuItems.Clear()

        Dim i, j As Integer
        Dim objParent As CXWinFormBase

        Dim mi As MenuItem
        Dim objFld As CXField
        objParent = ParentForm
        ' A saved field may no longer be in the layout; the first column is then used and saved instead.
        If (Not objParent.ObjectLayout.Columns.Contains(strField)) Then
            strField = objParent.ObjectLayout.Columns(0).FieldName
            LaunchField = strField
        End If
        ' Only searchable columns get a menu item, and mfields is filled in the same order, so a
        ' menu item's Index maps to its field name. Example: columns A, B (not searchable) and C
        ' give two items and mfields = {A, C}.
        For i = 1 To objParent.ObjectLayout.Columns.Count
            objFld = objParent.ObjectLayout.Columns(i - 1)
            If Not objFld.NotSearchable Then
                mi = New MenuItem(objFld.FieldCaptionText, AddressOf LaunchFieldClick)
                If (StrComp(objFld.FieldName, strField, CompareMethod.Text) = 0) Then
                    mi.Checked = True
                    ' Records the checked entry so LaunchFieldClick can uncheck it when another
                    ' field is picked.
                    mintLastCheck = j
                End If
                j = j + 1
                ' Grows the array by one per searchable column; Preserve keeps the names already
                ' stored.
                ReDim Preserve mfields(j - 1)
                mfields(j - 1) = objFld.FieldName
                cm.MenuItems.Add(mi)
            End If
        Next
        objParent = Nothing
        BindSearch(strField)
    End Sub

    ''' <summary>
    ''' mfields maps menu positions to field names; mDrop is True while the drop button is held;
    ''' mctlValue1 is the single current editor, owned here and disposed on rebind or in Dispose;
    ''' mRectButton stays zero-width until the first paint places the editor; mintLastCheck is -1
    ''' when nothing is checked.
    ''' </summary>
    Private mfields() As String
    Private mDrop As Boolean = False
    Private mctlValue1 As System.Windows.Forms.Control
    Private mRectButton As Rectangle
    Private mintLastCheck As Integer = -1

#Region " OnPaint "

    ''' <summary>
    ''' Status styling starts from the control's own colour and font; an empty status text means
    ''' nothing is drawn on the right.
    ''' </summary>
    Private mStatusForeColor As Color = Me.ForeColor
    Private mStatusFont As Font = Me.Font
    Private mStatusText As String = String.Empty
    Private m_iTheme As Integer

    ''' <summary>
    ''' Draws the bar left to right: gradient background and border, icon, bold resource title,
    ''' italic field caption in a boxed label, then the value editor and the "..." drop button, with
    ''' the status text right-aligned. Every x position comes from measured text widths, so a longer
    ''' caption pushes the editor further right.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim rect As New Rectangle(0, 0, Me.Width, Me.Height)

        Dim gStart, gEnd As Color
        ' The theme id read in Load picks the gradient pair; any value other than 1 uses the same
        ' pair as 2, and a disabled control overrides both with system colours.
        Select Case m_iTheme
            Case 1
                gStart = Color.FromArgb(209, 227, 251)
                gEnd = Color.FromArgb(129, 169, 226)
            Case 2
                gStart = Color.FromArgb(249, 249, 255)
                gEnd = Color.FromArgb(159, 157, 185)
            Case Else
                gStart = Color.FromArgb(249, 249, 255)
                gEnd = Color.FromArgb(159, 157, 185)
        End Select

        If Me.Enabled = False Then
            gStart = System.Drawing.SystemColors.Control
            gEnd = System.Drawing.SystemColors.ControlDark
        End If
        Dim _rect As Rectangle = rect
        Dim gb As New System.Drawing.Drawing2D.LinearGradientBrush(_rect, gStart, gEnd, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        g.FillRectangle(gb, _rect)


        ControlPaint.DrawBorder(g, _rect, SystemColors.ControlDarkDark, ButtonBorderStyle.Solid)

        ' Centres the 16 px icon vertically: with the default height of 32, y = (32 - 16) / 2 = 8.
        g.DrawImage(im.Images(0), New Point(4, CInt((Me.Height - 16) / 2)))

        Dim intLeft As Integer
        Dim sizF As SizeF

        Dim strTitle As String = VelreLor.Windows.Resources.Strings.GetResourceString("QuickLauchTitle")
        Dim b As New SolidBrush(Me.ForeColor)
        Dim f As New Font(Me.Font, FontStyle.Bold)

        sizF = g.MeasureString(strTitle, f)
        ' The title starts at x 22, just past the icon drawn at x 4.
        intLeft = 22

        g.DrawString(strTitle, f, b, intLeft, (Me.Height - sizF.Height) / 2)

        ' The caption box starts 2 px after the title; a title measuring 60 px puts it at 22 + 62
        ' = 84.
        intLeft = CInt(intLeft + (sizF.Width + 2))
        f.Dispose()
        f = New Font(Me.Font, FontStyle.Italic)

        sizF = g.MeasureString(Text, f)

        ' The box is 4 px larger than the caption text; filling it black and then filling the box
        ' shrunk by 1 px leaves a one-pixel black outline.
        rect = New Rectangle(intLeft, CInt((Me.Height - sizF.Height - 4) / 2), CInt(sizF.Width + 4), CInt(sizF.Height + 4))
        Dim rectText As Rectangle = rect
        Dim bBack As New SolidBrush(Color.Black)
        intLeft = intLeft + 2
        g.FillRectangle(bBack, rectText)
        bBack.Dispose()
        bBack = New SolidBrush(Color.PeachPuff)
        rectText.Inflate(-1, -1)
        g.FillRectangle(bBack, rectText)
        bBack.Dispose()

        g.DrawString(Text, f, b, intLeft, (Me.Height - sizF.Height) / 2)

        intLeft = CInt(intLeft + (sizF.Width + 4))

        f.Dispose()
        ' The editor is only placed on the first paint after it was created hidden: it gets 190 x
        ' 21 right after the caption, and the button rectangle sits just to its right, 21 px wide
        ' and equally tall. Example: a caption ending at x 150 puts the editor at 150 and the
        ' button at 340.
        If Not mctlValue1 Is Nothing Then
            If Not mctlValue1.Visible Then
                mctlValue1.Size = New System.Drawing.Size(190, 21)
                mctlValue1.Location = New System.Drawing.Point(intLeft, CInt((Me.Height - mctlValue1.Height) / 2))
                mctlValue1.Visible = True
                mRectButton = New Rectangle(mctlValue1.Location.X + mctlValue1.Width, mctlValue1.Location.Y, 21, mctlValue1.Height)
            End If
        End If

        ' The button is drawn only after the editor has been placed, pushed while mDrop is set.
        If mRectButton.Width > 0 Then
            If mDrop Then
                ControlPaint.DrawButton(g, mRectButton, ButtonState.Pushed)
            Else
                ControlPaint.DrawButton(g, mRectButton, ButtonState.Normal)
            End If
            sizF = g.MeasureString("...", Me.Font)
            g.DrawString("...", Me.Font, b, mRectButton.X + (mRectButton.Width - sizF.Width) / 2, _
            mRectButton.Y + (mRectButton.Height - sizF.Height) / 2)
        End If

        b.Dispose()
        gb.Dispose()

        ' The status text is right-aligned with a 2 px margin and vertically centred.
        If StatusText <> String.Empty Then
            sizF = g.MeasureString(StatusText, StatusFont)
            b = New SolidBrush(StatusForeColor)
            g.DrawString(StatusText, StatusFont, b, Me.Width - sizF.Width - 2, (Me.Height - sizF.Height) / 2)
        End If
        b.Dispose()
        MyBase.OnPaint(e)
    End Sub
#End Region

    ''' <summary>
    ''' Maps the clicked item's index to a field through mfields, saves it, rebinds, and moves the
    ''' check mark. Saving before BindSearch matters because Common_Click reads LaunchField to find
    ''' the column to filter.
    ''' </summary>
    Private Sub LaunchFieldClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim mi As MenuItem = sender
        Dim strField As String = mfields(mi.Index)
        LaunchField = strField
        BindSearch(strField)
        If (mintLastCheck <> -1) Then cm.MenuItems(mintLastCheck).Checked = False
        mi.Checked = True
        mintLastCheck = mi.Index
    End Sub

    ''' <summary>
    ''' A form derived from CXWinFormBase is asked for its own editor first; IsSubclassOf is False
    ''' for CXWinFormBase itself, so only derived forms are asked. A custom editor only gets the
    ''' Enter handler; otherwise a built-in editor is chosen by the field's category.
    ''' </summary>
    Private Sub InitControls(ByVal objFld As CXField)
        If ParentForm.GetType.IsSubclassOf(GetType(CXWinFormBase)) Then
            mctlValue1 = CType(ParentForm, CXWinFormBase).CustomSearchControl(objFld, Nothing, Nothing)
            If Not mctlValue1 Is Nothing Then
                mctlValue1.Visible = False
                Me.Controls.Add(mctlValue1)
                AddHandler mctlValue1.KeyUp, AddressOf Common_KeyUp
                Exit Sub
            End If
        End If

        Select Case objFld.FieldControlCategory
            ' Date and time pickers show a check box and run the search both on click and on
            ' Enter.
            Case FieldControlCategoryEnum.DateTime
                mctlValue1 = New CXDateTimePicker
                mctlValue1.Visible = False
                Me.Controls.Add(mctlValue1)
                With CType(mctlValue1, CXDateTimePicker)
                    .Format = DateTimePickerFormat.Long
                    .ShowCheckBox = True
                End With
                AddHandler mctlValue1.Click, AddressOf Common_Click
                AddHandler mctlValue1.KeyUp, AddressOf Common_KeyUp

            Case FieldControlCategoryEnum.Time
                mctlValue1 = New CXDateTimePicker
                mctlValue1.Visible = False
                Me.Controls.Add(mctlValue1)
                With CType(mctlValue1, CXDateTimePicker)
                    .Format = DateTimePickerFormat.Time
                    .ShowCheckBox = True
                    .ShowUpDown = True
                End With
                AddHandler mctlValue1.Click, AddressOf Common_Click
                AddHandler mctlValue1.KeyUp, AddressOf Common_KeyUp
            Case FieldControlCategoryEnum.CheckBox
                mctlValue1 = New CXSearchField.CXSearchCheckBox
                mctlValue1.Visible = False
                Me.Controls.Add(mctlValue1)
                With CType(mctlValue1, CXSearchField.CXSearchCheckBox)
                    ' Three-state box starting at DBNull, so an untouched box carries no value;
                    ' each click searches on its current CheckValue.
                    .ThreeState = True
                    .CheckValue = Convert.DBNull
                End With
                AddHandler mctlValue1.Click, AddressOf Common_Click
            Case Else
                ' Any other field gets a free-text box, searched on Enter with operators parsed by
                ' ParseText.
                mctlValue1 = New TextBox
                mctlValue1.Visible = False
                Me.Controls.Add(mctlValue1)
                AddHandler mctlValue1.KeyUp, AddressOf Common_KeyUp
        End Select
    End Sub

#Region " InitCombo "

    ''' <summary>
    ''' Works like InitControls for lookup fields; a custom editor receives
    ''' ComboSelectedValueChanged as its callback. The built-in combo takes values from the view's
    ''' first column and display text from its second, and clearing Text leaves no item shown.
    ''' </summary>
    Private Sub InitCombo(ByVal objFld As CXField, ByVal objDS As DataView)
        If ParentForm.GetType.IsSubclassOf(GetType(CXWinFormBase)) Then
            mctlValue1 = CType(ParentForm, CXWinFormBase).CustomSearchControl(objFld, objDS, AddressOf ComboSelectedValueChanged)
            If Not mctlValue1 Is Nothing Then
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
                .DataSource = objDS
                .ValueMember = objDS.Table.Columns(0).ColumnName
                .DisplayMember = objDS.Table.Columns(1).ColumnName
                .Text = ""
            End With
            ' The handler is attached after binding, so setting DataSource does not start a search
            ' during setup.
            AddHandler CType(mctlValue1, ComboBox).SelectedValueChanged, AddressOf ComboSelectedValueChanged

        Catch ex As Exception
            ' Any error, such as a Nothing view or fewer than two columns, is shown in a message
            ' box.
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region " Mouse "

    ''' <summary>
    ''' A press inside the drop button only sets the pushed look; the menu opens on release.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        With mRectButton
            If .Contains(New Point(e.X, e.Y)) Then
                Dim g As Graphics = CreateGraphics()
                g.Dispose()

                mDrop = True
                Invalidate()
                Update()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Releasing inside the button opens the field menu just below it and returns focus to this
    ''' control; mDrop is cleared either way so the button pops back up.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        With mRectButton
            If .Contains(New Point(e.X, e.Y)) Then
                cm.Show(Me, New Point(mRectButton.X, mRectButton.Y + mRectButton.Height))
                Me.Select()
            End If
        End With
        If mDrop Then
            mDrop = False
            Invalidate()
            Update()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the control while the button is held cancels the pushed look.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        If mDrop Then
            mDrop = False
            Invalidate()
            Update()
        End If
    End Sub
#End Region

    Private Sub ComboSelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Common_Click(sender, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs the search: reads value and operator from the sending editor, builds one range filter
    ''' on the current field's table-qualified column, and reinitialises the parent form with it,
    ''' which reloads its records. The value is converted to the type named by the field's DataType;
    ''' if that fails, for example "abc" for an integer field, Value1 becomes an empty string.
    ''' </summary>
    Private Sub Common_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objParent As CXWinFormBase = ParentForm

        Dim objFilters As New CXFilters
        Dim objRangeFilter As New CXRangeFilter()
        Dim objFld As CXField = objParent.ObjectLayout.Columns(LaunchField)
        Dim strValue As Object
        Dim oper As ConditionOperator

        ParseLauncher(sender, strValue, oper)

        objRangeFilter.ColumnNameIncludeTableName = True
        objRangeFilter.ColumnName = objFld.DBNameIncludeTableName
        objRangeFilter.Operator = oper
        Try
            objRangeFilter.Value1 = Convert.ChangeType(strValue, Type.GetType(objFld.DataType))
        Catch
            objRangeFilter.Value1 = String.Empty
        End Try

        objFilters.Add(objRangeFilter)

        objParent.Initialize(objParent.mobjApp, objParent.ObjectType, objFilters, False)
    End Sub

    ''' <summary>
    ''' Only Enter starts a search; Handled marks the key as consumed.
    ''' </summary>
    Private Sub Common_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Enter
                Me.Common_Click(sender, EventArgs.Empty)
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Combo, check box and date picker always compare with Equal on their own value; text boxes
    ''' are parsed. A sender of any other type leaves Value and Oper unset.
    ''' </summary>
    Private Sub ParseLauncher(ByVal ctl As Control, ByRef Value As Object, _
                ByRef Oper As ConditionOperator)
        If TypeOf ctl Is ComboBox Then
            Oper = ConditionOperator.Equal
            Value = CType(ctl, ComboBox).SelectedValue
        ElseIf TypeOf ctl Is TextBox Then
            ParseText(ctl.Text, Value, Oper)
        ElseIf TypeOf ctl Is CXSearchField.CXSearchCheckBox Then
            Oper = ConditionOperator.Equal
            Value = CType(ctl, CXSearchField.CXSearchCheckBox).CheckValue
        ElseIf TypeOf ctl Is CXDateTimePicker Then
            Oper = ConditionOperator.Equal
            Value = CType(ctl, CXDateTimePicker).ValueEx
        End If
    End Sub

    ''' <summary>
    ''' Reads a leading operator from the trimmed text. Two-character operators are tested first so
    ''' "&lt;=" is not read as "&lt;". Examples: "&gt;= 10" gives GreaterThanOrEqual and "10";
    ''' "&lt;5" gives LessThan and "5"; "abc" gives Equal and "abc".
    ''' </summary>
    Private Sub ParseText(ByVal strText As String, ByRef Value As String, _
                ByRef Oper As ConditionOperator)
        Dim Tok1, Tok2 As String

        strText = strText.Trim
        If strText.Length > 0 Then Tok1 = strText.Substring(0, 1)
        If strText.Length > 1 Then Tok2 = strText.Substring(0, 2)

        Value = strText
        Oper = ConditionOperator.Equal

        Select Case Tok2
            Case "<>"
                Oper = ConditionOperator.NotEqual
                Value = strText.Substring(2).Trim
            Case ">="
                Oper = ConditionOperator.GreaterThanOrEqual
                Value = strText.Substring(2).Trim
            Case "<="
                Oper = ConditionOperator.LessThanOrEqual
                Value = strText.Substring(2).Trim
            Case Else
                Select Case Tok1
                    Case "<"
                        Oper = ConditionOperator.LessThan
                        Value = strText.Substring(1).Trim
                    Case ">"
                        Oper = ConditionOperator.GreaterThan
                        Value = strText.Substring(1).Trim
                    Case "="
                        Oper = ConditionOperator.Equal
                        Value = strText.Substring(1).Trim
                End Select
        End Select

        ' An Equal search becomes Like when the text holds "%" but not "%%": "Smi%" searches Like
        ' "Smi%", while "50%%" stays Equal. The test looks at the full text, including any leading
        ' "=".
        If Oper = ConditionOperator.Equal Then
            If InStr(strText, "%") <> 0 AndAlso InStr(strText, "%%") = 0 Then
                'a LIKE
                Oper = ConditionOperator.Like
            End If
        End If
    End Sub

    ''' <summary>
    ''' The theme id is read once when the control loads and used by every paint.
    ''' </summary>
    Private Sub CXQuickLaunch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_iTheme = UnManagedAPI.GetThemeID(Me.Handle)
    End Sub

End Class
End Namespace
