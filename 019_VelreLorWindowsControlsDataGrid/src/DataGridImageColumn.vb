Option Strict On
Option Explicit On 
Imports System

''' <summary>
''' Column for a image type
''' </summary>
Public Class DataGridImageColumn
    Inherits DataGridColumnStyle

    ''' <summary>
    ''' WithEvents is what lets mobjTB_ButtonClick attach through its Handles clause; one
    ''' toolbar is created per column and reused for every cell that is edited.
    ''' </summary>
    Private WithEvents mobjTB As ToolBar
    Private WithEvents mobjIml As ImageList

    ''' <summary>
    ''' Both margins are private and never reassigned after this initializer, so every margin
    ''' term in the sizing and Edit arithmetic below adds zero.
    ''' </summary>
    Dim xMargin As Integer = 0
    Dim yMargin As Integer = 0
    Dim OldVal As Object = Convert.DBNull
    ''' <summary>
    ''' True between a completed Edit and the next EndEdit; Commit writes nothing while it is
    ''' False.
    ''' </summary>
    Dim InEdit As Boolean = False
    ''' <summary>
    ''' Encoded bytes of the picture picked in SelectImage, waiting for Commit to write them to
    ''' the row.
    ''' </summary>
    Dim NewVal() As Byte
    ''' <summary>
    ''' Set by a successful SelectImage and cleared after Commit writes NewVal, so a commit with
    ''' no new picture leaves the row untouched.
    ''' </summary>
    Dim mblnChanged As Boolean = False

    ''' <summary>
    ''' A size of 0 by 0 means each cell is measured from its own picture; any nonzero Width
    ''' switches every sizing method to this fixed size.
    ''' </summary>
    Private mvarImageSize As System.Drawing.Size

    ''' <summary>
    ''' As a field initializer this runs before the constructor body, so the resource manager is
    ''' ready when New loads the toolbar images from this assembly's named resources.
    ''' </summary>
    Private mBMPResMgr As New System.Resources.ResourceManager("VelreLor.Windows.Controls.DataGrid.ToobarIcons", GetType(DataGridImageColumn).Module.Assembly)
    ''' <summary>
    ''' init the component 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        mobjIml = New ImageList
        ' Magenta pixels in the toolbar images are drawn transparent.
        mobjIml.TransparentColor = Drawing.Color.Magenta
        ' The add order fixes the image indexes, 0 for the open picture and 1 for the delete
        ' picture, and mobjTB_ButtonClick tells the buttons apart by exactly these indexes.
        mobjIml.Images.Add(DirectCast(mBMPResMgr.GetObject("ID_FolderOpen"), Image))
        mobjIml.Images.Add(DirectCast(mBMPResMgr.GetObject("ID_Delete"), Image))

        mobjTB = New ToolBar
        ' Kept hidden until Edit positions and shows it for the current cell.
        mobjTB.Visible = False
        mobjTB.ImageList = mobjIml
        mobjTB.Wrappable = True
        mobjTB.BorderStyle = BorderStyle.FixedSingle

        Dim x As New ToolBarButton
        x.Style = ToolBarButtonStyle.PushButton
        x.ImageIndex = 0
        x.ToolTipText = "Select a image"
        mobjTB.Buttons.Add(x)

        x = New ToolBarButton
        x.Style = ToolBarButtonStyle.Separator
        mobjTB.Buttons.Add(x)

        x = New ToolBarButton
        x.Style = ToolBarButtonStyle.PushButton
        ' Index 1 routes clicks on this button to the second case of mobjTB_ButtonClick.
        x.ImageIndex = 1
        x.ToolTipText = "Clear image"
        mobjTB.Buttons.Add(x)

        ' Starting at 0 by 0 makes the column size its rows from the stored pictures until
        ' ImageSize is set.
        Me.mvarImageSize = New System.Drawing.Size(0, 0)
    End Sub

    ''' <summary>
    ''' Only Width is tested to decide whether a fixed size is in force, so a size such as 0 by
    ''' 50 still measures each picture.
    ''' </summary>
    Public Property ImageSize() As System.Drawing.Size
        Get
            ImageSize = mvarImageSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            mvarImageSize = Value
        End Set
    End Property

    ' *************************************************************************
    '  PURPOSE:    Called on update.
    '
    '  PARAMETERS: - dataSource, specifies the data source for the current grid. 
    '              - rowNum, specifies the row being committed.
    '  Returns:    Boolean
    ' *************************************************************************/
    Protected Overrides Function Commit(ByVal dataSource As CurrencyManager, ByVal rowNum As Integer) As Boolean
        ' The toolbar is hidden on every commit, including when no edit is active.
        HideButton()

        ' Without a completed Edit there is nothing pending, and True tells the grid the
        ' commit succeeded.
        If Not InEdit Then Return True

        Try
            ' Only change value if it has been changed
            If mblnChanged Then
                ' Writes the bytes straight into the bound row, so the data source must accept
                ' a Byte array for this column.
                SetColumnValueAtRow(dataSource, rowNum, NewVal)
                ' Repaints the column so the new picture shows at once.
                Me.Invalidate()
                mblnChanged = False
            End If
        Catch exception As Exception
            ' The failure path skips EndEdit, leaving InEdit True, and the False return
            ' reports the failed commit to the grid.
            RollBack()
            Return False
        End Try

        ' Clears InEdit, hides the toolbar and repaints, so a second Commit for the same row
        ' returns early.
        EndEdit()
        Return True
    End Function

    ' *************************************************************************
    '  PURPOSE:    Called when the column is lose focus.
    '
    '  PARAMETERS: Nothing
    '  Returns: Nothing
    ' *************************************************************************/
    Protected Overrides Sub ConcedeFocus()
        ' Hides the toolbar without handing focus back to the grid, unlike HideButton.
        mobjTB.Visible = False
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Called to calculate the columns preferred size.
    '
    '  PARAMETERS: - g, the Graphics object to fill to the cell.
    '              - value, the data for the current cell
    '  Returns: System.Drawing.Size
    ' *************************************************************************/
    Protected Overrides Function GetPreferredSize(ByVal g As Graphics, ByVal value As Object) As System.Drawing.Size
        Dim Result As New System.Drawing.Size(0, 0)

        ' With no fixed ImageSize the picture is decoded to learn its size; a DBNull cell or
        ' bytes that fail to decode leave Result at 0 by 0 before the margins are added.
        If ImageSize.Width = 0 Then
            If Not IsDBNull(value) Then

                Try
                    ' The cell value is treated as a Byte array; any other type throws here
                    ' and is swallowed by the Catch.
                    Dim ms As IO.MemoryStream = New IO.MemoryStream(CType(value, Byte()))
                    Dim objImg = New Bitmap(ms)
                    Result = objImg.Size
                    objImg.Dispose()
                Catch
                    ' do nothing
                End Try
            End If
        Else
            Result = ImageSize
        End If

        ' Example: a 32 by 24 picture with zero margins and solid grid lines gives 32 + 0 + 1
        ' = 33 wide and 24 high.
        Result.Width = Result.Width + (xMargin * 2 + DataGridTableGridLineWidth)
        Result.Height = Result.Height + yMargin
        Return Result
    End Function


    ' *************************************************************************
    '  PURPOSE:    Called to calculate the columns min height.
    '
    '  PARAMETERS: Nothing
    '  Returns: Integer
    ' *************************************************************************/
    Protected Overrides Function GetMinimumHeight() As Integer
        ' With no fixed size the minimum does not depend on any picture; with ImageSize 48 by
        ' 48 and yMargin 0 it is 48.
        If ImageSize.Width = 0 Then
            Return 12 + yMargin
        Else
            Return ImageSize.Height + yMargin
        End If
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
    '  Returns:
    ' *************************************************************************/
    Protected Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, _
    ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, _
    ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
        ' Both brush arguments are ignored; the cell shows only the decoded picture, never
        ' text.
        Dim txt As String = Me.GetText(Me.GetColumnValueAtRow(source, rowNum))
        ' Draw the image.
        Me.PaintImage(g, bounds, Me.GetColumnValueAtRow(source, rowNum), alignToRight)
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Called when paint a cell.
    '
    '  PARAMETERS: - g, the Graphics object to fill to the cell.
    '              - bounds, the Rectangle that specifies the cell size.
    '              - source, specifies the data source for the current grid.
    '              - rowNum, specifies the row to paint.
    '              - alignToRight, determine if the column is to be rigth aligned.
    ' *************************************************************************/
    Protected Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal alignToRight As Boolean)
        Dim txt As String = Me.GetText(Me.GetColumnValueAtRow(source, rowNum))
        ' Draw the image.
        Me.PaintImage(g, bounds, Me.GetColumnValueAtRow(source, rowNum), alignToRight)
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Called when paint a cell.
    '
    '  PARAMETERS: - g, the Graphics object to fill to the cell.
    '              - bounds, the Rectangle that specifies the cell size.
    '              - source, specifies the data source for the current grid.
    '              - rowNum, specifies the row to paint.
    '  Returns:
    ' *************************************************************************/
    Protected Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer)
        ' Delegates to the five-argument overload with left-to-right alignment.
        Paint(g, bounds, source, rowNum, False)
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Get a image and draw the image.
    '
    '  PARAMETERS: - g, the Graphics object to draw to.
    '              - Bounds, the Rectangle of the cell.
    '              - Value, the image data of the cell.
    '  Returns:
    ' *************************************************************************/
    Private Sub PaintImage(ByVal g As Graphics, ByVal Bounds As Rectangle, ByVal Value As Object, ByVal AlignToRight As Boolean)
        ' A DBNull cell draws nothing.
        If Not IsDBNull(Value) Then
            ' Bytes that are not a readable image are ignored, leaving the cell without a
            ' picture rather than stopping the grid from painting.
            Try
                Dim ms As IO.MemoryStream = New IO.MemoryStream(CType(Value, Byte()))
                Dim objImg = New Bitmap(ms)
                ' DrawImage with a rectangle stretches the picture to fill the whole cell,
                ' whatever its own aspect ratio.
                g.DrawImage(objImg, Bounds)
                objImg.Dispose()
            Catch
                ' do nothing
            End Try
        End If
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Called when a Datagrid is placed in a column.
    '
    '  PARAMETERS: value, the DataGrid that is being placed in the column.
    '  Returns:    Nothing
    ' *************************************************************************/
    Protected Overrides Sub SetDataGridInColumn(ByVal Value As System.Windows.Forms.DataGrid)
        ' The base class records the new grid first; then the toolbar moves from any previous
        ' grid into this one, so its Bounds are in that grid's coordinates, and a Nothing grid
        ' leaves it detached.
        MyBase.SetDataGridInColumn(Value)
        If mobjTB.Parent IsNot Value AndAlso mobjTB.Parent IsNot Nothing Then
            mobjTB.Parent.Controls.Remove(mobjTB)
        End If

        If Value IsNot Nothing Then
            Value.Controls.Add(mobjTB)
        End If
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Update user interface.
    '
    '  PARAMETERS: - Source, specifies the data source for the current grid.
    '              - RowNum, specifies the row being committed.
    '  Returns:    Nothing
    ' *************************************************************************/
    Protected Overrides Sub UpdateUI(ByVal Source As CurrencyManager, ByVal RowNum As Integer, ByVal InstantText As String)
        ' Nothing
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Called when abandon update.
    '
    '  PARAMETERS: - rowNum, specifies the row being committed.
    '  Returns:    Nothing
    ' *************************************************************************/
    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        ' RollBack has an empty body, so abandoning only hides the toolbar and ends the edit;
        ' EndEdit clears InEdit so a following Commit writes nothing.
        RollBack()
        HideButton()
        EndEdit()
    End Sub


    ''' <summary>
    '''     PURPOSE:    Called to calculate the columns preferred height.
    ''' </summary>
    ''' <param name="g"></param>
    ''' <param name="value">the data for the current cell.</param>
    ''' <returns>System.Int32.</returns>
    ''' <remarks>
    ''' </remarks>
    Protected Overrides Function GetPreferredHeight(ByVal g As Graphics, ByVal value As Object) As Integer
        ' Mirrors GetPreferredSize: ImageSize counts as unset when its Width is 0.
        If ImageSize.Width = 0 Then
            If Not IsDBNull(value) Then
                ' If decoding fails, the Catch gives the fallback height.
                Try
                    Dim ms As IO.MemoryStream = New IO.MemoryStream(CType(value, Byte()))
                    Dim objImg = New Bitmap(ms)
                    ' Example: a decoded picture 64 pixels high with yMargin 0 asks for a
                    ' 64-pixel row.
                    Dim intHeight As Integer = objImg.Size.Height
                    objImg.Dispose()
                    Return intHeight + yMargin
                Catch
                    ' Bytes that cannot be decoded get the same fallback height as a DBNull cell.
                    Return 12 + yMargin
                End Try
            Else
                ' A DBNull cell gets the same fallback height as GetMinimumHeight.
                Return 12 + yMargin
            End If
        Else
            Return ImageSize.Height + yMargin
        End If
    End Function

    ' *************************************************************************
    '  PURPOSE:    Called when a cell goes into edit mode, enabling the user 
    '              to edit the cell. Implement this method to prepare a 
    '              custom editing control to edit the cell.
    '
    '  PARAMETERS: - source, specifies the data source for the current grid.
    '              - rowNum, specifies the number of the row ti be edited.
    '              - bounds, specifies the bounds of the cell relative to the 
    '                        grid.
    '              - readOnly, Boolean that specifies whether to enter ae 
    '                          read-only mode.
    '              - instantText, string.
    '             - cellIsVisible, specifies whether any port of the cell is 
    '                              visible.
    ' *************************************************************************/
    Protected Overrides Sub Edit(ByVal source As CurrencyManager, _
                 ByVal rowNum As Integer, ByVal bounds As Rectangle, _
                 ByVal [readOnly] As Boolean, ByVal instantText As String, _
                 ByVal cellIsVisible As Boolean)

        ' Any exception while setting up the editor is shown in a message box instead of
        ' reaching the grid, and InEdit then stays as it was.
        Try
            ' We can't edit the column if it is marked as read-only.
            ' If we are read only, then just return
            If Me.ReadOnly Then Exit Sub

            ' If you want to invalidate something other than the default 
            ' area that the DataGrid would invalidate, then keep track of 
            ' the area you want to redraw, because the default area
            ' will not be the same as your custom editor area
            Dim defaultArea As Rectangle = bounds

            OldVal = Me.GetColumnValueAtRow(source, rowNum)

            If cellIsVisible Then
                ' Example: a cell at Y 40 that is 20 high, with zero margins, gives a toolbar
                ' 20 high at Y 60, directly under the cell and as wide as it, so the cell's
                ' picture stays uncovered.
                bounds.Offset(xMargin, yMargin)
                bounds.Width = bounds.Width - xMargin * 2
                bounds.Height = bounds.Height - yMargin
                ' Y is shifted by the already reduced height, which is what moves the toolbar
                ' one cell-height down.
                bounds.Y = bounds.Y + bounds.Height
                ' Size and show the toolbar below the cell
                mobjTB.Bounds = bounds
                mobjTB.Visible = True
            Else
                ' For a cell scrolled out of view the toolbar is parked on the cell bounds but
                ' stays hidden.
                mobjTB.Bounds = defaultArea
                mobjTB.Visible = False
            End If

            ' Set up the RightToLeft property
            Me.mobjTB.RightToLeft = Me.DataGridTableStyle.DataGrid.RightToLeft

            ' Indicate on screen that this cell is the current cell. 
            mobjTB.Focus()
            ' Selecting the toolbar takes keyboard focus away from the grid, which is why
            ' HideButton hands it back.
            mobjTB.[Select]()

            ' Redraw the cell only if the cell is visible
            If Me.mobjTB.Visible Then
                ' Only the cell's own rectangle is redrawn, not the area under the toolbar.
                Me.DataGridTableStyle.DataGrid.Invalidate(defaultArea)
            End If
            ' Set last, so an early exit for a read-only column or an exception above leaves
            ' Commit with nothing to write.
            InEdit = True
        Catch ex As Exception
            ' GetBaseException shows the innermost cause rather than a wrapping exception.
            MsgBox(ex.GetBaseException.Message)
        End Try
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Roll back to recover error.    
    ' *************************************************************************/
    Private Sub RollBack()
        ' Nothing
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Hide a ToolBar  
    '
    '  Parameters: Nothing
    ' *************************************************************************/
    Private Sub HideButton()
        ' The button about to be hidden has focus.
        If Me.mobjTB.Focused Then
            ' Focus goes back to the grid before the toolbar is hidden, so keyboard input
            ' keeps going to the grid.
            Me.DataGridTableStyle.DataGrid.Focus()
        End If

        ' set it to invisible
        Me.mobjTB.Visible = False
    End Sub

    ' *************************************************************************
    '  PURPOSE:    End the edit mode and hide the ToolBar.
    '
    '  PARAMETERS: Nothing
    ' *************************************************************************/
    Private Sub EndEdit()
        ' Cleared first, so any later Commit returns True without touching the row.
        InEdit = False
        HideButton()
        ' Repaints the whole column so the cell shows the committed picture.
        Invalidate()
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Get a specified value of the cell.
    '
    '  PARAMETERS: -Value, specifies the cell value.
    '  Returns:    String.
    ' *************************************************************************/
    Private Function GetText(ByVal Value As Object) As String
        ' Convert the DBNull into null text
        If Value Is [DBNull].Value Then
            ' DBNull maps to the column's NullText, any other value to a fixed placeholder,
            ' and Nothing to an empty string; Paint computes this text but draws only the
            ' picture.
            Return MyBase.NullText
        ElseIf Not (Value Is Nothing) Then
            Return "NO TEXT"
        End If
        Return String.Empty
    End Function

    ' *************************************************************************
    '  PURPOSE:    Get Whether or not the GridLines are visible.
    '
    '  PARAMETERS: Nothing.
    '  Returns:    Integer.
    ' *************************************************************************/
    Private ReadOnly Property DataGridTableGridLineWidth() As Integer
        Get
            ' A solid grid line takes one pixel, so preferred widths reserve one extra pixel
            ' for it; any other line style reserves none.
            If Me.DataGridTableStyle.GridLineStyle = DataGridLineStyle.Solid Then
                Return 1
            Else
                Return 0
            End If
        End Get
    End Property

    ' *************************************************************************
    '  PURPOSE:    Allows user to choose new image.
    '
    '  PARAMETERS: Nothing.
    ' *************************************************************************/
    Private Sub SelectImage()
        Dim Dlg As New OpenFileDialog
        ' The filter offers bitmap, GIF and all files, and the last entry allows any format
        ' that Bitmap can open.
        Dlg.Filter = "Bitmaps(*.bmp)|*.bmp|Gif(*.gif)|*.gif|All Files(*.*)|*.*"
        Dlg.CheckFileExists = True
        Dlg.Title = "Select a Picture"
        Dlg.Multiselect = False
        ' A cancelled dialog leaves NewVal and mblnChanged untouched.
        If Dlg.ShowDialog = DialogResult.OK Then
            Try
                ' Bitmap throws for a file that is not a readable image; the Catch below shows
                ' the message and keeps any earlier pending picture.
                Dim bmp As New Bitmap(Dlg.FileName)
                Dim ms As New IO.MemoryStream
                ' Saving with RawFormat re-encodes the picture in the format it was loaded
                ' from, so the stored bytes keep the file's own format.
                bmp.Save(ms, bmp.RawFormat)
                bmp.Dispose()
                ' The picture is only held here; it reaches the row when the grid next calls
                ' Commit while InEdit is True.
                NewVal = ms.ToArray
                mblnChanged = True
            Catch ex As Exception
                MsgBox(ex.GetBaseException.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    ' *************************************************************************
    '  PURPOSE:    Handles events of a toolbar.
    '
    '  PARAMETERS: Nothing.
    ' *************************************************************************/
    Private Sub mobjTB_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles mobjTB.ButtonClick
        ' Buttons are told apart by their image index, so reordering the images added in New
        ' changes which action each button performs.
        Select Case e.Button.ImageIndex
            Case 0  ' Select File
                ' Picking a file does not repaint the cell; the new picture appears once
                ' Commit writes it and invalidates the column.
                SelectImage()
            Case 1  ' Clear
        End Select
    End Sub
End Class
