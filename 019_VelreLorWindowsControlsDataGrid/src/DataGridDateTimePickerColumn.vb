Option Strict On
Option Explicit On 

''' <summary>
''' Column for a date/time type
''' </summary>
Public Class DataGridDateTimePickerColumn
    Inherits DataGridColumnStyle

    ''' <summary>
    ''' One picker per column, moved over whichever cell is being edited and hidden between
    ''' edits.
    ''' </summary>
    Private WithEvents mobjDTP As DataGridDateTimePicker

    ''' <summary>
    ''' Private and never reassigned, so the margin arithmetic in sizing, Edit and PaintText
    ''' adds zero.
    ''' </summary>
    Dim xMargin As Integer = 0
    Dim yMargin As Integer = 0
    ''' <summary>
    ''' The same string drives both the picker's display, through the Format setter, and the
    ''' cell text in GetText.
    ''' </summary>
    Dim mstrFormat As String = "Long Date"
    ''' <summary>
    ''' Cell value captured when editing starts; Commit compares against it and RollBack
    ''' restores the picker to it.
    ''' </summary>
    Dim OldVal As Object = Convert.DBNull
    ''' <summary>
    ''' True from the end of a successful Edit until EndEdit; while False, Commit returns True
    ''' without writing.
    ''' </summary>
    Dim InEdit As Boolean = False

    ''' <summary>
    ''' init component
    ''' </summary>
    ''' <param name="FormatString"></param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal FormatString As String = "Long Date")
        MyBase.New()
        ' The picker must exist before Format is assigned below, since the Format setter
        ' configures it.
        mobjDTP = New DataGridDateTimePicker
        mobjDTP.Visible = False
        ' Goes through the property rather than the field, so the picker's display mode is set
        ' along with the stored string.
        Me.Format = FormatString
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Get or set the format of the Datatimepicker control according
    '              name of the format.
    '
    '  PARAMETERS: -value
    '  Returns:    FormatString
    ' *************************************************************************/
    Public Property Format() As String
        Get
            Return mstrFormat
        End Get
        Set(ByVal value As String)
            mstrFormat = value
            ' Guards calls made before the picker exists, and the string is stored either way;
            ' the value must not be Nothing, as ToUpper below would throw after mstrFormat has
            ' already changed.
            If mobjDTP Is Nothing Then Exit Property

            ' Matching is case-insensitive, so "short date" selects the Short picker format.
            Select Case value.ToUpper
                Case "LONG DATE"
                    mobjDTP.Format = DateTimePickerFormat.[Long]
                Case "SHORT DATE"
                    mobjDTP.Format = DateTimePickerFormat.[Short]
                ' Both time names show a time with an up-down spinner instead of a drop-down
                ' calendar, while GetText still formats the cell with the exact name given.
                Case "LONG TIME", "SHORT TIME"
                    mobjDTP.Format = DateTimePickerFormat.Time
                    mobjDTP.ShowUpDown = True
                Case Else
                    ' Any other string is taken as a custom pattern, used both by the picker
                    ' and by Format in GetText.
                    mobjDTP.Format = DateTimePickerFormat.Custom
                    mobjDTP.CustomFormat = value
            End Select
        End Set
    End Property

    ' *************************************************************************
    '  PURPOSE:    Called on update.
    '
    '  PARAMETERS: - dataSource, specifies the data source for the current grid. 
    '              - rowNum, specifies the number of the row to be committed.
    '  Returns:    Boolean
    ' *************************************************************************/
    Protected Overrides Function Commit(ByVal dataSource As CurrencyManager, ByVal rowNum As Integer) As Boolean
        ' The picker is hidden on every commit, even with no edit active.
        HideDTP()

        ' If this column is not in edit mode, return immediately
        If Not InEdit Then Return True

        Dim val As Object

        Try
            ' ValueEx gives DBNull for an unchecked picker and the chosen DateTime otherwise.
            val = mobjDTP.ValueEx

            ' Example: OldVal DBNull with an unchecked picker counts as no change; if OldVal
            ' held a date and the user unchecked the picker, neither test matches and DBNull
            ' is written, clearing the cell.
            If (Not IsDate(val) And Not IsDate(OldVal)) Then
                ' Both values are null, nothing to store
                RollBack()
                Commit = True
                Exit Function
            End If
            ' Two dates are compared by value, so choosing the same date and time again writes
            ' nothing.
            If (IsDate(val) And IsDate(OldVal)) Then
                ' The date has not been changed
                If CType(val, DateTime) = CType(OldVal, DateTime) Then
                    RollBack()
                    Commit = True
                    Exit Function
                End If
            End If
            ' Set the value back into the grid.
            SetColumnValueAtRow(dataSource, rowNum, val)

        Catch exception As Exception
            ' Any exception, including one from SetColumnValueAtRow, restores the picker to
            ' OldVal and returns False so the grid knows the commit failed.
            RollBack()
            Return False
        End Try
        ' Ends the edit only after a successful write; EndEdit clears InEdit and repaints the
        ' column.
        EndEdit()
        Commit = True
    End Function

    ' *************************************************************************
    '  PURPOSE:    Called when the column is lose focus.
    '
    '  PARAMETERS: Nothing.
    '  Returns:    Nothing.
    '
    ' *************************************************************************/
    Protected Overrides Sub ConcedeFocus()
        ' Hides the picker without returning focus to the grid, unlike HideDTP.
        mobjDTP.Visible = False
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Called to calculate the columns preferred size.
    '
    '  PARAMETERS: - g, the Graphics object to fill to the cell.
    '              - value, the data for the current cell
    '  Returns: System.Drawing.Size
    ' *************************************************************************/
    Protected Overrides Function GetPreferredSize(ByVal g As Graphics, ByVal value As Object) As System.Drawing.Size
        ' Example: if the formatted text measures 87.4 by 13.2 in the grid font, Ceiling gives
        ' 88 by 14, and solid grid lines with zero margins make it 89 by 14.
        Dim Result As System.Drawing.Size = System.Drawing.Size.Ceiling(g.MeasureString(GetText(value), DataGridTableStyle.DataGrid.Font))
        Result.Width = Result.Width + (xMargin * 2 + DataGridTableGridLineWidth)
        Result.Height = Result.Height + yMargin
        Return Result
    End Function

    ' *************************************************************************
    '  PURPOSE:    Called to calculate the columns min height.
    '
    '  PARAMETERS: Nothing.
    '  Returns:    Integer
    ' *************************************************************************/
    Protected Overrides Function GetMinimumHeight() As Integer
        ' Rows are never shorter than the picker's own preferred height, so the picker fits
        ' inside a cell it covers.
        Return mobjDTP.PreferredHeight + yMargin
    End Function


    ' *************************************************************************
    '  PURPOSE:    Called when paint a cell.
    '
    '  PARAMETERS: - g, the Graphics object to fill to the cell.
    '              - bounds, the Rectangle that specifies the cell size.
    '              - source, specifies the data source for the current grid.
    '              - rowNum, specifies the row to paint.
    '              - backBrush, specifies the backColor of the cell.
    '              - foreBrush, specifies the text color of the cell.
    '              - alignToRight, determine if the column is to be rigth aligned.
    '  Returns: Nothing.
    ' *************************************************************************/
    Protected Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
        ' Cells are painted as formatted text; the picker appears as a control only while a
        ' cell is being edited.
        Dim txt As String = Me.GetText(Me.GetColumnValueAtRow(source, rowNum))
        ' Draw the text.
        Me.PaintText(g, bounds, txt, backBrush, foreBrush, alignToRight)
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Called when paint a cell.
    '
    '  PARAMETERS: - g, the Graphics object to fill to the cell.
    '              - bounds, the Rectangle that specifies the cell size.
    '              - source, specifies the data source for the current grid.
    '              - rowNum, specifies the row to paint.
    '              - alignToRight, determine if the column is to be rigth aligned.
    '  Returns: Nothing.
    ' *************************************************************************/
    Protected Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal alignToRight As Boolean)
        ' Without brushes from the caller, the table's BackColor and ForeColor are used.
        Dim txt As String = Me.GetText(Me.GetColumnValueAtRow(source, rowNum))
        ' Draw the text with the colors of the table.
        Me.PaintText(g, bounds, txt, alignToRight)
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Called when paint a cell.
    '
    '  PARAMETERS: - g, the Graphics object to fill to the cell.
    '              - bounds, the Rectangle that specifies the cell size.
    '              - source, specifies the data source for the current grid.
    '              - rowNum, specifies the row to paint.
    '  Returns: Nothing.
    '  Note:  Other Overload
    ' *************************************************************************/
    Protected Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer)
        ' Delegates with left-to-right alignment.
        Paint(g, bounds, source, rowNum, False)
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Called when a Datagrid is placed in a column.
    '
    '  PARAMETERS: Value, the DataGrid that is being placed in the column.
    '  Returns: Nothing.
    '
    ' *************************************************************************/
    Protected Overrides Sub SetDataGridInColumn(ByVal Value As System.Windows.Forms.DataGrid)
        ' The base class records the grid first; then the picker leaves any previous grid and
        ' becomes a child of this one, so its Bounds are in the grid's coordinates, and a
        ' Nothing grid leaves it detached.
        MyBase.SetDataGridInColumn(Value)
        If mobjDTP.Parent IsNot Value AndAlso mobjDTP.Parent IsNot Nothing Then
            mobjDTP.Parent.Controls.Remove(mobjDTP)
        End If

        If Value IsNot Nothing Then
            Value.Controls.Add(mobjDTP)
        End If
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Update user interface.
    '
    '  PARAMETERS: - Source, specifies the data source for the current grid.
    '              - RowNum, specifies the row being committed.
    '  Returns: Nothing.
    '
    ' *************************************************************************/
    Protected Overrides Sub UpdateUI(ByVal Source As CurrencyManager, ByVal RowNum As Integer, ByVal InstantText As String)
        ' Loads the row's value into the picker; a non-date value such as DBNull unchecks it.
        mobjDTP.ValueEx = Me.GetColumnValueAtRow(Source, RowNum)
        If Not InstantText Is Nothing Then
            ' Typed text replaces the row value, and CDate throws InvalidCastException when
            ' the text is not a date.
            mobjDTP.ValueEx = CDate(InstantText)
        End If
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Called when abandon update.
    '
    '  PARAMETERS: - rowNum, specifies the number of the row being committed.
    '  Returns: Nothing.
    '
    ' *************************************************************************/
    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        ' RollBack restores the picker to OldVal and nothing is written to the row; EndEdit
        ' clears InEdit so a following Commit writes nothing.
        RollBack()
        HideDTP()
        EndEdit()
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Called to calculate the columns preferred height.
    '
    '  PARAMETERS: - g, the Graphics object to fill to the cell.
    '              - value, the data for the current cell.
    '  Returns:    Integer.
    '
    ' *************************************************************************/
    Protected Overrides Function GetPreferredHeight(ByVal g As Graphics, ByVal value As Object) As Integer
        Dim nRet As Integer = 0
        Dim hits As Integer = 0
        Dim Text As String = Me.GetText(value)
        ' Each search starts one past the previous hit, so hits ends one above the number of
        ' matches, since the final failed search is counted too.
        Do While (nRet <> -1)
            nRet = Text.IndexOf(ControlChars.CrLf, Math.Min(nRet + 1, Text.Length))
            hits += 1
        Loop
        Return DataGridTableStyle.DataGrid.Font.Height * hits + yMargin
    End Function

    ' *************************************************************************
    '  PURPOSE:    Called to go into edit mode.
    '
    '  PARAMETERS: - source, specifies the data source for the current grid.
    '              - rowNum, specifies the number of the row to be edited.
    '              - bounds, specifies the bounds of the cell relative to the 
    '                        grid.
    '              - readOnly, Boolean to specify whether to enter a read-
    '                          only mode.
    '              - instantText, string.
    '              - cellIsVisible, specifies whether any port of the cell is 
    '                               visible.
    '  Returns: Nothing.
    '
    ' *************************************************************************/
    Protected Overrides Sub Edit(ByVal source As CurrencyManager, _
    ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, _
    ByVal instantText As String, ByVal cellIsVisible As Boolean)
        ' We can edit the column unless either the column, the table
        ' or the grid is marked as read-only. If we are read only, then just return
        If DataGridTableStyle.ReadOnly Or Me.ReadOnly Or Me.DataGridTableStyle.DataGrid.ReadOnly Then Exit Sub

        ' The picker is reset to unchecked before the row value is loaded below, and each
        ' assignment raises ValueExChanged.
        mobjDTP.ValueEx = Convert.DBNull

        ' If you want to invalidate something other than the default 
        ' area that the DataGrid would invalidate, then keep track of 
        ' the area you want to redraw, because the default area
        ' will not be the same as your custom editor area
        Dim defaultArea As Rectangle = bounds

        ' Captured before the picker is shown, so Commit and RollBack compare against and
        ' restore the value as it was when editing began.
        OldVal = Me.GetColumnValueAtRow(source, rowNum)
        If cellIsVisible Then
            ' Example: a cell at Y 40, 100 wide and 20 high, with zero margins, gives the
            ' picker exactly those bounds, so it sits on top of the cell.
            bounds.Offset(xMargin, yMargin)
            bounds.Width = bounds.Width - xMargin * 2
            bounds.Height = bounds.Height - yMargin

            ' Size and show the control
            mobjDTP.Bounds = bounds
            mobjDTP.Visible = True

        Else

            ' Hide the control
            mobjDTP.Bounds = defaultArea
            ' A cell out of view keeps the picker hidden, yet InEdit is still set below.
            mobjDTP.Visible = False

        End If

        ' Set the value
        mobjDTP.ValueEx = OldVal

        ' A character that started the editing replaces the value
        If Not instantText Is Nothing AndAlso IsDate(instantText) Then
            ' A typed character that is not a date leaves the value loaded from the row.
            mobjDTP.ValueEx = CType(instantText, DateTime)
        End If

        ' Set up the RightToLeft property
        mobjDTP.RightToLeft = DataGridTableStyle.DataGrid.RightToLeft

        ' Indicate on screen that this cell is the current cell. 
        mobjDTP.Focus()
        ' Focus and selection move keyboard input to the picker, which is why HideDTP hands
        ' focus back to the grid.
        mobjDTP.Select()
        ' Redraw the cell only if the cell is visible
        If mobjDTP.Visible Then
            ' Only the original cell rectangle is redrawn.
            DataGridTableStyle.DataGrid.Invalidate(defaultArea)
        End If
        ' Set last, so any exit above leaves Commit with nothing to write.
        InEdit = True
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Roll back the data recover an error.
    '
    '  PARAMETERS: Nothing.
    '  Returns: Nothing.
    '
    ' *************************************************************************/
    Private Sub RollBack()
        ' Pass the old value to the ValueEx property of the DTP
        mobjDTP.ValueEx = OldVal
    End Sub

    ''' <summary>
    '''     PURPOSE:    Hide a DateTimePicker  
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Sub HideDTP()
        ' The DTP about to be hidden has focus.
        If mobjDTP.Focused Then
            ' Focus returns to the grid before the picker is hidden, so keyboard input keeps
            ' reaching the grid.
            DataGridTableStyle.DataGrid.Focus()
        End If

        ' set it to invisible
        mobjDTP.Visible = False
    End Sub

    ''' <summary>
    '''     PURPOSE:    End the edit mode and hide the DateTimePicker.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EndEdit()
        ' Cleared before hiding, so a later Commit returns True without writing.
        InEdit = False
        HideDTP()
        ' Repaints the column so the cell shows the committed text.
        Invalidate()
    End Sub

    ''' <summary>
    '''     PURPOSE:    Get a specified value of the cell.
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <returns>String.</returns>
    ''' <remarks></remarks>
    Private Function GetText(ByVal Value As Object) As String
        ' Every value that is not a date is shown as NullText.
        If IsDate(Value) Then
            ' get the format
            Dim da As Date = CType(Value, Date)
            ' Microsoft.VisualBasic.Format accepts named formats such as Short Date or Long
            ' Time as well as custom patterns, so the same string serves both the picker and
            ' the text, and the output follows the current culture.
            Return Microsoft.VisualBasic.Format(Value, Me.Format)
        Else
            ' DBNull, Nothing and any value IsDate rejects all show NullText.
            Return MyBase.NullText
        End If
    End Function

    ''' <summary>
    '''     PURPOSE:    Get Whether or not the GridLines are visible.
    ''' </summary>
    ''' <value></value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Private ReadOnly Property DataGridTableGridLineWidth() As Integer
        Get
            ' One extra pixel is reserved for a solid grid line; other line styles reserve
            ' none.
            If (Me.DataGridTableStyle.GridLineStyle = DataGridLineStyle.Solid) Then
                Return 1
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    '''     PURPOSE:    Draw the specified text.
    ''' </summary>
    ''' <param name="g"></param>
    ''' <param name="TextBounds"></param>
    ''' <param name="Text"></param>
    ''' <param name="BackBrush"></param>
    ''' <param name="ForeBrush"></param>
    ''' <param name="AlignToRight"></param>
    ''' <remarks></remarks>
    Private Sub PaintText(ByVal g As Graphics, _
    ByVal TextBounds As Rectangle, _
    ByVal [Text] As String, _
    ByVal BackBrush As Brush, _
    ByVal ForeBrush As Brush, _
    ByVal AlignToRight As Boolean)

        ' Align the text horizontally, based on the cell alignment
        Dim textArea As Rectangle = TextBounds
        Dim rectangleF As RectangleF = CType(textArea, RectangleF)
        Dim textFormat As New StringFormat
        If AlignToRight Then
            ' Right-to-left layout is requested through the string format flags rather than by
            ' mirroring the rectangle.
            textFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
        End If

        Select Case MyBase.Alignment
            Case HorizontalAlignment.Left
                textFormat.Alignment = StringAlignment.Near
            Case HorizontalAlignment.Center
                textFormat.Alignment = StringAlignment.Center
            Case HorizontalAlignment.Right
                textFormat.Alignment = StringAlignment.Far
        End Select
        ' The Or keeps any right-to-left flag set above while adding NoWrap, so a long date is
        ' clipped at the cell edge instead of wrapping onto a second line.
        textFormat.FormatFlags = (textFormat.FormatFlags Or StringFormatFlags.NoWrap)

        ' Fill in the cell in the backcolor, so that any prior text
        ' will be erased in a solid color.
        g.FillRectangle(BackBrush, textArea)

        ' Pad down the text a bit, to line up with DateTimePicker.
        textArea.Offset(0, yMargin)
        textArea.Height = textArea.Height - yMargin
        g.DrawString([Text], MyBase.DataGridTableStyle.DataGrid.Font, ForeBrush, rectangleF, textFormat)
        ' The StringFormat is disposed right after drawing, since a new one is created for
        ' each cell.
        textFormat.Dispose()
    End Sub

    ''' <summary>
    ''' PURPOSE:    Draw the specified text using the table's ForeColor 
    '''             and BackgroundColor.
    ''' </summary>
    ''' <param name="g"></param>
    ''' <param name="Bounds"></param>
    ''' <param name="Text"></param>
    ''' <param name="AlignToRight"></param>
    ''' <remarks></remarks>
    Private Sub PaintText(ByVal g As Graphics, _
    ByVal Bounds As Rectangle, _
    ByVal Text As String, _
    ByVal AlignToRight As Boolean)

        ' Unlike the overload that receives brushes, this one always paints with the table's
        ' BackColor and ForeColor.
        Dim backBrush As New SolidBrush(MyBase.DataGridTableStyle.BackColor)
        Dim foreBrush As New SolidBrush(MyBase.DataGridTableStyle.ForeColor)
        PaintText(g, Bounds, [Text], backBrush, foreBrush, AlignToRight)
        backBrush.Dispose()
        foreBrush.Dispose()
    End Sub

End Class
