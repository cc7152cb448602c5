' Paints single cells of three custom DataGrid column styles into bitmaps and checks the pixels.
' Each column is first bound into a real DataGrid on a form, so it has a table style, a grid font
' and a property descriptor before Paint runs. Date and combo cells are compared pixel for pixel
' with reference text drawn by DrawString in the same font and rectangle. The image cell is only
' sampled at a few points.
Imports System.Data
Imports System.Drawing
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports VelreLor.Windows.Controls.DataGrid
Imports Xunit

Public Class DataGridColumnStyleTests

    ' Paint is protected: these subclasses only open it to the test.
    Private Class DateColumn
        Inherits DataGridDateTimePickerColumn
        Public Sub New(ByVal format As String)
            MyBase.New(format)
        End Sub
        ''' <summary>
        ''' The final False is alignToRight, so the text is drawn left-aligned, the same way
        ''' TextCell draws its reference.
        ''' </summary>
        Public Sub PaintCell(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal row As Integer, ByVal back As Brush, ByVal fore As Brush)
            Paint(g, bounds, source, row, back, fore, False)
        End Sub
    End Class

    Private Class PictureColumn
        Inherits DataGridImageColumn
        ''' <summary>
        ''' Uses fixed white back and black fore brushes, matching the white Clear the image test
        ''' does before painting.
        ''' </summary>
        Public Sub PaintCell(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal row As Integer)
            Paint(g, bounds, source, row, Brushes.White, Brushes.Black, False)
        End Sub
    End Class

    Private Class LookupColumn
        Inherits DataGridComboBoxColumn
        Public Sub PaintCell(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal row As Integer, ByVal back As Brush, ByVal fore As Brush)
            Paint(g, bounds, source, row, back, fore, False)
        End Sub
    End Class

    ''' <summary>
    ''' The same 240 by 20 rectangle is used for painting and for the reference, so the two bitmaps
    ''' match in size pixel for pixel.
    ''' </summary>
    Private Shared ReadOnly Cell As New Rectangle(0, 0, 240, 20)

    ' Puts the column in a grid bound to the table and returns the grid's currency manager.
    Private Shared Function Bind(ByVal table As DataTable, ByVal column As DataGridColumnStyle, ByVal form As Form) As CurrencyManager
        Dim grid As New System.Windows.Forms.DataGrid()
        form.Controls.Add(grid)
        Dim style As New DataGridTableStyle()
        ' The style's MappingName must equal the table's TableName. Otherwise the grid never picks
        ' up this table style, and the column never joins a grid.
        style.MappingName = table.TableName
        style.GridColumnStyles.Add(column)
        grid.TableStyles.Add(style)
        grid.DataSource = table
        ' The grid sits on the form and shares its BindingContext, so this is the same currency
        ' manager the grid uses for the table.
        Dim cm = CType(form.BindingContext(table), CurrencyManager)
        ' If binding left PropertyDescriptor empty, it is taken from the currency manager's item
        ' properties by the column's MappingName, so the cell value at a row can be read through
        ' it.
        If column.PropertyDescriptor Is Nothing Then column.PropertyDescriptor = cm.GetItemProperties()(column.MappingName)
        Return cm
    End Function

    ' What a cell showing this text looks like: the back fill and the text drawn left-aligned on one line.
    Private Shared Function TextCell(ByVal text As String, ByVal font As Font) As Bitmap
        Dim bmp As New Bitmap(Cell.Width, Cell.Height)
        Using g = Graphics.FromImage(bmp), sf As New StringFormat()
            sf.Alignment = StringAlignment.Near
            ' NoWrap keeps the reference text on one line even when it is wider than the cell.
            sf.FormatFlags = StringFormatFlags.NoWrap
            ' A new Bitmap starts transparent, so the white fill is needed to match a cell painted
            ' over a white back brush.
            g.FillRectangle(Brushes.White, Cell)
            g.DrawString(text, font, Brushes.Black, RectangleF.op_Implicit(Cell), sf)
        End Using
        Return bmp
    End Function

    Private Shared Sub AssertSameImage(ByVal expected As Bitmap, ByVal actual As Bitmap)
        ' Differing pixels and non-white pixels are counted separately, so a cell that painted
        ' nothing fails with its own message before the pixel comparison.
        Dim differing As Integer = 0
        Dim inked As Integer = 0
        For y = 0 To expected.Height - 1
            For x = 0 To expected.Width - 1
                ' Pixels are compared by exact ARGB value, so antialiasing must match too. Both
                ' sides draw with the same font, rectangle and alignment.
                If expected.GetPixel(x, y).ToArgb() <> actual.GetPixel(x, y).ToArgb() Then differing += 1
                If actual.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then inked += 1
            Next
        Next
        Assert.True(inked > 0, "the cell shows no text")
        Assert.Equal(0, differing)
    End Sub

    <Fact>
    Public Sub DateColumnPaintsTheValueInItsFormat()
        Dim saved = Thread.CurrentThread.CurrentCulture
        ' Pinning en-US fixes the day and month names of the long date text. The Finally block
        ' restores the old culture so later tests on this thread keep theirs.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Try
            Dim table As New DataTable("Orders")
            table.Columns.Add("OrderDate", GetType(DateTime))
            table.Rows.Add(New DateTime(2024, 3, 5))
            ' The expected text below shows that the column renders "Long Date" with the culture's
            ' long date pattern.
            Dim column As New DateColumn("Long Date")
            column.MappingName = "OrderDate"
            Using form As New Form()
                Dim cm = Bind(table, column, form)
                Dim painted As New Bitmap(Cell.Width, Cell.Height)
                Using g = Graphics.FromImage(painted)
                    column.PaintCell(g, Cell, cm, 0, Brushes.White, Brushes.Black)
                End Using
                ' The font comes from the grid the column was bound into, so the reference uses
                ' the same font Paint used.
                AssertSameImage(TextCell("Tuesday, March 5, 2024", column.DataGridTableStyle.DataGrid.Font), painted)
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

    <Fact>
    Public Sub ComboBoxColumnPaintsTheLookedUpName()
        Dim categories As New DataTable("Categories")
        categories.Columns.Add("CategoryID", GetType(Integer))
        categories.Columns.Add("CategoryName", GetType(String))
        categories.Rows.Add(1, "Beverages")
        categories.Rows.Add(2, "Condiments")
        Dim products As New DataTable("Products")
        products.Columns.Add("CategoryID", GetType(Integer))
        ' The product row holds CategoryID 2. The column finds 2 in ValueMember and paints its
        ' DisplayMember, "Condiments", not the number itself.
        products.Rows.Add(2)
        Dim column As New LookupColumn()
        column.MappingName = "CategoryID"
        column.DataSource = categories
        column.DisplayMember = "CategoryName"
        column.ValueMember = "CategoryID"
        Using form As New Form()
            Dim cm = Bind(products, column, form)
            Dim painted As New Bitmap(Cell.Width, Cell.Height)
            Using g = Graphics.FromImage(painted)
                column.PaintCell(g, Cell, cm, 0, Brushes.White, Brushes.Black)
            End Using
            AssertSameImage(TextCell("Condiments", column.DataGridTableStyle.DataGrid.Font), painted)
        End Using
    End Sub

    <Fact>
    Public Sub ImageColumnPaintsTheStoredPictureOverTheCell()
        ' A 4 by 4 picture filled red is saved as PNG bytes into row 0. Row 1 holds DBNull, to
        ' cover an empty cell.
        Dim picture As New Bitmap(4, 4)
        Using g = Graphics.FromImage(picture)
            g.Clear(Color.Red)
        End Using
        Dim bytes As New IO.MemoryStream()
        picture.Save(bytes, Imaging.ImageFormat.Png)
        Dim table As New DataTable("Categories")
        table.Columns.Add("Picture", GetType(Byte()))
        table.Rows.Add(New Object() {bytes.ToArray()})
        table.Rows.Add(New Object() {DBNull.Value})
        Dim column As New PictureColumn()
        column.MappingName = "Picture"
        Using form As New Form()
            Dim cm = Bind(table, column, form)
            Dim painted As New Bitmap(Cell.Width, Cell.Height)
            Using g = Graphics.FromImage(painted)
                g.Clear(Color.White)
                column.PaintCell(g, Cell, cm, 0)
            End Using
            ' The picture is stretched over the whole cell.
            Assert.Equal(Color.Red.ToArgb(), painted.GetPixel(Cell.Width \ 3, Cell.Height \ 2).ToArgb())
            ' Red at one third and at two thirds of the 240-pixel width shows that the 4-pixel
            ' picture was stretched across the whole cell.
            Assert.Equal(Color.Red.ToArgb(), painted.GetPixel(Cell.Width * 2 \ 3, Cell.Height \ 2).ToArgb())
            ' An empty cell draws nothing.
            Dim empty As New Bitmap(Cell.Width, Cell.Height)
            Using g = Graphics.FromImage(empty)
                g.Clear(Color.White)
                ' Row 1 is the DBNull row.
                column.PaintCell(g, Cell, cm, 1)
            End Using
            ' The centre stays white, so nothing was drawn for the empty value.
            Assert.Equal(Color.White.ToArgb(), empty.GetPixel(Cell.Width \ 2, Cell.Height \ 2).ToArgb())
        End Using
    End Sub

End Class
