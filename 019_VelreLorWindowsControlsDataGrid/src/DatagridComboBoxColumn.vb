#Region "Header Imports"
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Data
#End Region

'/// <summary>
'/// Represents a <see cref="DataGridColumnStyle"/> hosting a <see cref="DataGridComboBox"/> control for custom editing of <see cref="DataGrid"/> cells.
'/// </summary>
Public Class DataGridComboBoxColumn
    Inherits DataGridColumnStyle


    ''' <summary>
    ''' Horizontal inset in pixels for the editing combo box. Edit applies it on both sides, and
    ''' GetPreferredSize adds it twice to the width; yMargin is applied only once, at the top.
    ''' </summary>
    Private xMargin As Integer = 2
    Private yMargin As Integer = 1
    ''' <summary>
    ''' One combo box serves every row of this column. It stays hidden until Edit places it over the
    ''' current cell, and SetDataGridInColumn makes it a child of the grid.
    ''' </summary>
    Private mobjCombo As DataGridComboBox

    Private mstrDisplayMember As String
    Private mstrValueMember As String
    ''' <summary>
    ''' Cell value captured when editing starts. RollBack restores the selection to it, and Commit
    ''' compares against it to skip writes that change nothing. Before any edit it is DBNull (no
    ''' value), which a combo with a data source accepts, since Mono may roll back a column it
    ''' never put into edit.
    ''' </summary>
    Private OldVal As Object = Convert.DBNull
    ''' <summary>
    ''' Set at the end of Edit and cleared by EndEdit. While it is False, Commit returns True
    ''' without writing anything.
    ''' </summary>
    Private InEdit As Boolean = False

    '/// <summary>Initializes a new instance of the <see cref="DataGridComboBoxColumn"/> class.</summary>
    Public Sub New()
        MyBase.New()
        Me.mobjCombo = New DataGridComboBox
        ' An own binding context fills the list when DataSource is set (Mono does not refill it when
        ' the combo later joins the grid).
        Me.mobjCombo.BindingContext = New BindingContext
        Me.mobjCombo.Visible = False
    End Sub


    ''' <summary>
    ''' DataSource, DisplayMember and ValueMember pass straight through to the combo, so the lookup
    ''' settings live only on the combo; GetLookupText reads them back from there when painting.
    ''' </summary>
    Public Property DataSource() As Object
        Get
            Return Me.mobjCombo.DataSource
        End Get
        Set(ByVal Value As Object)
            Me.mobjCombo.DataSource = Value
        End Set
    End Property

    Public Property DisplayMember() As String
        Get
            Return Me.mobjCombo.DisplayMember
        End Get
        Set(ByVal Value As String)
            Me.mobjCombo.DisplayMember = Value
        End Set
    End Property

    Public Property ValueMember() As String
        Get
            Return Me.mobjCombo.ValueMember
        End Get
        Set(ByVal Value As String)
            Me.mobjCombo.ValueMember = Value
        End Set
    End Property

    ''' <summary>
    ''' The selection is restored before the combo is hidden, and the edit flag is cleared last,
    ''' followed by a repaint.
    ''' </summary>
    Protected Overrides Sub Abort(ByVal RowNum As Integer)
        Me.RollBack()
        Me.HidemobjComboBox()
        Me.EndEdit()
    End Sub

    Protected Overrides Function Commit(ByVal DataSource As CurrencyManager, ByVal RowNum As Integer) As Boolean
        ' Hiding comes first, so every exit path below leaves the combo hidden.
        Me.HidemobjComboBox()
        If Not Me.InEdit Then
            Return True
        End If

        Try
            Dim Value As Object = Me.mobjCombo.SelectedValue
            ' A selection equal to NullText is stored as DBNull, unless the old value also
            ' equalled NullText, in which case nothing is written.
            If Me.NullText.Equals(Value) Then
                Value = Convert.DBNull
                If Me.NullText.Equals(Me.OldVal) Then
                    Return True
                End If
            ElseIf Not Me.NullText.Equals(Me.OldVal) AndAlso Object.Equals(Me.OldVal, Value) = True Then
                Return True
            End If
            Me.SetColumnValueAtRow(DataSource, RowNum, Value)
        Catch ex As Exception
            Me.RollBack()
            Return False
        End Try
        Me.EndEdit()
        Return True
    End Function

    Protected Overrides Sub ConcedeFocus()
        Me.mobjCombo.Visible = False
    End Sub

    Protected Overloads Overrides Sub Edit(ByVal Source As CurrencyManager, ByVal Rownum As Integer, ByVal Bounds As Rectangle, ByVal [ReadOnly] As Boolean, ByVal InstantText As String, ByVal CellIsVisible As Boolean)
        ' A read-only table style, column or grid blocks editing. The combo then stays hidden and
        ' InEdit is unchanged.
        If Me.DataGridTableStyle.ReadOnly Or Me.ReadOnly Or Me.DataGridTableStyle.DataGrid.ReadOnly Then
            Return
        End If

        Me.mobjCombo.Text = String.Empty

        Dim OriginalBounds As Rectangle = Bounds
        ' The stored value is read before positioning, so RollBack and Commit compare against the
        ' value as it was when editing began.
        Me.OldVal = Me.GetColumnValueAtRow(Source, Rownum)

        If CellIsVisible Then
            ' Example: cell bounds (0,0,100,20) with margins 2 and 1 give a combo at (2,1) sized
            ' 96 by 19.
            Bounds.Offset(Me.xMargin, Me.yMargin)
            Bounds.Width -= Me.xMargin * 2
            Bounds.Height -= Me.yMargin
            Me.mobjCombo.Bounds = Bounds
            Me.mobjCombo.Visible = True
        Else
            ' A cell that is off screen still receives the raw bounds, but the combo stays hidden.
            Me.mobjCombo.Bounds = OriginalBounds
            Me.mobjCombo.Visible = False
        End If

        ' Mono's combo refuses Nothing as a selected value (a new row has none): it then selects nothing.
        If Me.OldVal Is Nothing Then Me.mobjCombo.SelectedIndex = -1 Else Me.mobjCombo.SelectedValue = Me.OldVal

        ' Text typed to start the edit replaces the combo text.
        If Not InstantText Is Nothing Then
            Me.mobjCombo.Text = InstantText
        End If

        Me.mobjCombo.RightToLeft = Me.DataGridTableStyle.DataGrid.RightToLeft
        Me.mobjCombo.Focus()

        ' Without typed text the whole text is selected; with typed text the caret goes to the end
        ' so typing continues.
        If InstantText Is Nothing Then
            Me.mobjCombo.SelectAll()
        Else
            Dim TextEnd As Integer = Me.mobjCombo.Text.Length
            Me.mobjCombo.Select(TextEnd, 0)
        End If

        ' The grid area under the cell is repainted only when the combo is actually shown.
        If Me.mobjCombo.Visible Then
            Me.DataGridTableStyle.DataGrid.Invalidate(OriginalBounds)
        End If

        Me.InEdit = True
    End Sub

    Protected Overrides Function GetMinimumHeight() As Integer
        Return Me.mobjCombo.PreferredHeight + Me.yMargin
    End Function

    Protected Overrides Function GetPreferredHeight(ByVal g As Graphics, ByVal Value As Object) As Integer
        ' Lines are counted by searching for vbCrLf. For "a" & vbCrLf & "b", the first search from
        ' index 1 finds 1 and the next finds -1, giving 2 lines, so the height is 2 * FontHeight +
        ' 1. An empty string counts as 1 line.
        Dim NewLineIndex As Integer = 0
        Dim NewLines As Integer = 0
        Dim ValueString As String = Me.GetText(Value)

        Do While NewLineIndex <> -1
            NewLineIndex = ValueString.IndexOf(vbCrLf, Math.Min(NewLineIndex + 1, ValueString.Length))
            NewLines += 1
        Loop

        Return Me.FontHeight * NewLines + Me.yMargin
    End Function

    Protected Overrides Function GetPreferredSize(ByVal g As Graphics, ByVal Value As Object) As Size
        ' The text is measured in the grid font. One pixel is added when grid lines are solid, and
        ' none otherwise.
        Dim Extents As Size = Size.Ceiling(g.MeasureString(Me.GetText(Value), Me.DataGridTableStyle.DataGrid.Font))
        Extents.Width += Me.xMargin * 2 + Me.DataGridTableGridLineWidth
        Extents.Height += Me.yMargin
        Return Extents
    End Function

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal Bounds As Rectangle, ByVal Source As CurrencyManager, ByVal RowNum As Integer)
        ' Defaults to left-to-right drawing.
        Me.Paint(g, Bounds, Source, RowNum, False)
    End Sub

    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal Bounds As Rectangle, ByVal Source As CurrencyManager, ByVal RowNum As Integer, ByVal AlignToRight As Boolean)
        ' Painting shows the display text found for the stored key, not the key itself.
        Dim DisplayText As String = Me.GetLookupText(Me.GetColumnValueAtRow(Source, RowNum))
        Me.PaintText(g, Bounds, DisplayText, AlignToRight, RowNum)
    End Sub

    ''' <summary>
    ''' This overload uses the caller's brushes (the grid's row colours); Mono's grid paints cells
    ''' through it.
    ''' </summary>
    Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal Bounds As Rectangle, ByVal Source As CurrencyManager, ByVal RowNum As Integer, ByVal BackBrush As Brush, ByVal ForeBrush As Brush, ByVal AlignToRight As Boolean)
        Dim DisplayText As String = Me.GetLookupText(Me.GetColumnValueAtRow(Source, RowNum))
        Me.PaintText(g, Bounds, DisplayText, BackBrush, ForeBrush, AlignToRight)
    End Sub

    Protected Overrides Sub SetDataGridInColumn(ByVal Value As System.Windows.Forms.DataGrid)
        MyBase.SetDataGridInColumn(Value)
        ' The combo leaves its previous parent grid. When Value is Nothing, it is only removed.
        If Not Me.mobjCombo.Parent Is Value AndAlso Not Me.mobjCombo.Parent Is Nothing Then
            Me.mobjCombo.Parent.Controls.Remove(Me.mobjCombo)
        End If
        If Not Value Is Nothing Then
            Value.Controls.Add(Me.mobjCombo)
        End If
    End Sub

    Protected Overrides Sub UpdateUI(ByVal Source As CurrencyManager, ByVal RowNum As Integer, ByVal InstantText As String)
        ' The raw key is shown as text here, not the looked-up display text; typed text then
        ' overrides it.
        Me.mobjCombo.Text = Me.GetText(Me.GetColumnValueAtRow(Source, RowNum))
        If Not InstantText Is Nothing Then
            Me.mobjCombo.Text = InstantText
        End If
    End Sub

    Private ReadOnly Property DataGridTableGridLineWidth() As Integer
        Get
            If Me.DataGridTableStyle.GridLineStyle = DataGridLineStyle.Solid Then
                Return 1
            Else
                Return 0
            End If
        End Get
    End Property

    Private Sub EndEdit()
        ' Clears the edit flag and repaints the column.
        Me.InEdit = False
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' DBNull maps to NullText, Nothing maps to an empty string, and anything else uses its
    ''' ToString.
    ''' </summary>
    Private Function GetText(ByVal Value As Object) As String
        If Value Is DBNull.Value Then
            Return Me.NullText
        End If
        If Not Value Is Nothing Then
            Return Value.ToString()
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' The lookup table comes from the combo's DataSource: the first table of a DataSet or of a
    ''' DataViewManager's DataSet, a DataTable itself, or a DataView's underlying table.
    ''' </summary>
    Private Function GetLookupText(ByVal Value As Object) As String
        If Value Is DBNull.Value Then
            Return Me.NullText
        End If

        Dim KeyColumns() As DataColumn
        Dim FoundRow As DataRow
        Dim LookupTable As DataTable

        If Not Value Is Nothing Then
            If TypeOf Me.mobjCombo.DataSource Is DataSet Then
                LookupTable = CType(Me.mobjCombo.DataSource, DataSet).Tables(0)
            ElseIf TypeOf Me.mobjCombo.DataSource Is DataTable Then
                LookupTable = CType(Me.mobjCombo.DataSource, DataTable)
            ElseIf TypeOf Me.mobjCombo.DataSource Is DataView Then
                LookupTable = CType(Me.mobjCombo.DataSource, DataView).Table
            ElseIf TypeOf Me.mobjCombo.DataSource Is DataViewManager Then
                LookupTable = CType(Me.mobjCombo.DataSource, DataViewManager).DataSet.Tables(0)
            End If
            If LookupTable Is Nothing Then
                Return Me.GetText(Value)
            End If

            ' The primary key of the lookup table itself is reassigned to the ValueMember column
            ' on every call, which is every cell paint, so Rows.Find can search by key.
            ReDim KeyColumns(0)
            KeyColumns(0) = LookupTable.Columns(Me.mobjCombo.ValueMember)
            LookupTable.PrimaryKey = KeyColumns

            FoundRow = LookupTable.Rows.Find(Value)
            ' A key with no matching row displays NullText, the same as DBNull.
            If FoundRow Is Nothing Then
                Return Me.NullText
            End If
            Return CStr(FoundRow(Me.mobjCombo.DisplayMember))
        Else
            Return String.Empty
        End If
    End Function

    Private Sub HidemobjComboBox()
        ' Focus moves back to the grid before the combo is hidden, so focus does not stay on a
        ' hidden control.
        If Me.mobjCombo.Focused Then
            Me.DataGridTableStyle.DataGrid.Focus()
        End If
        Me.mobjCombo.Visible = False
    End Sub

    Private Sub RollBack()
        Me.mobjCombo.SelectedValue = Me.OldVal
    End Sub

    Private Overloads Sub PaintText(ByVal g As Graphics, ByVal Bounds As Rectangle, ByVal Text As String, ByVal AlignToRight As Boolean, ByVal RowNum As Integer)
        Dim BackBrush As Brush
        ' Odd rows get the alternating colour: row 3 uses AlternatingBackColor and row 4 uses
        ' BackColor.
        If RowNum Mod 2 <> 0 Then
            BackBrush = New SolidBrush(Me.DataGridTableStyle.AlternatingBackColor)
        Else
            BackBrush = New SolidBrush(Me.DataGridTableStyle.BackColor)
        End If
        Dim ForeBrush As Brush = New SolidBrush(Me.DataGridTableStyle.ForeColor)
        Me.PaintText(g, Bounds, Text, BackBrush, ForeBrush, AlignToRight)
        BackBrush.Dispose()
        ForeBrush.Dispose()
    End Sub

    Private Overloads Sub PaintText(ByVal g As Graphics, ByVal TextBounds As Rectangle, ByVal Text As String, ByVal BackBrush As Brush, ByVal ForeBrush As Brush, ByVal AlignToRight As Boolean)
        Dim TextFormat As StringFormat
        Dim Rect As Rectangle = TextBounds
        ' RectF is copied from the unshifted bounds, so DrawString uses the full cell rectangle;
        ' the yMargin shift below changes only Rect.
        Dim RectF As RectangleF = Rect

        TextFormat = New StringFormat
        If AlignToRight Then
            TextFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
        End If

        Select Case Me.Alignment
            Case HorizontalAlignment.Left
                TextFormat.Alignment = StringAlignment.Near
            Case HorizontalAlignment.Right
                TextFormat.Alignment = StringAlignment.Far
            Case HorizontalAlignment.Center
                TextFormat.Alignment = StringAlignment.Center
        End Select

        ' NoWrap is combined with any right-to-left flag set above rather than replacing it, so
        ' the text stays on one line.
        TextFormat.FormatFlags = TextFormat.FormatFlags Or StringFormatFlags.NoWrap

        ' The whole cell background is filled before the text is drawn, which covers whatever was
        ' painted there before.
        g.FillRectangle(BackBrush, Rect)
        Rect.Offset(0, Me.yMargin)
        Rect.Height -= Me.yMargin
        g.DrawString(Text, Me.DataGridTableStyle.DataGrid.Font, ForeBrush, RectF, TextFormat)
        TextFormat.Dispose()
    End Sub


End Class
