' Checks printing from the desktop program. Each xUnit fact names a Scenarios method that
' ScenarioHost runs in its own process. The scenario opens the main window, loads a form, and
' presses Print through the form's toolbar host. It then takes the only open report preview and
' compares the texts of printed labels, picked by their control Tag, with values queried through
' Scalar.
Imports System.Linq
Imports DevExpress.XtraReports.UI
Imports NorthWindUI
Imports VelreLor.Windows.Forms
Imports Xunit

Partial Public Class UiTests

    <Fact> Public Sub PrintCategoryShowsItsProducts()
        ' The string must match the Scenarios method name exactly, because ScenarioHost looks the
        ' method up by that name.
        RunScenario("PrintCategoryShowsItsProducts")
    End Sub

    <Fact> Public Sub PrintCustomerShowsColumnsNamedApart()
        RunScenario("PrintCustomerShowsColumnsNamedApart")
    End Sub

End Class

Partial Public Class Scenarios

    ''' <summary>
    ''' Print on the Category form (PrintService.PrintForm, as the toolbar button calls it) opens
    ''' rptCategory: the first page's bound labels carry the first category's values and its
    ''' sub-report lists that category's products.
    ''' </summary>
    Public Shared Sub PrintCategoryShowsItsProducts()
        ' Pump lets the form and the preview finish loading before anything is read.
        Dim frm As frmMain = StartMain()
        Dim f As CXWinFormBase = frm.LoadForm(frm.TypeFromString("Category"))
        Pump()
        CType(f, IToolbarHost).InvokeToolAction("Print")
        Pump()
        Assert.Empty(ReportedErrors)
        ' Single fails if Print opened no preview or more than one.
        Dim preview As XtraReportPreviewForm = Application.OpenForms.OfType(Of XtraReportPreviewForm)().Single()
        Assert.Equal("rptCategory", preview.Document.DocumentName)
        Dim items = preview.Document.Pages(0).Items
        ' Texts of the first page's items whose control Tag equals tag, in page order.
        Dim printed = Function(tag As String) items.Where(Function(i) Not i.Control Is Nothing AndAlso CStr(i.Control.Tag) = tag).Select(Function(i) i.Text).ToArray()

        ' The first record of the form's list, read late-bound.
        Dim id As Object = CType(f.DataSource, IList)(0).CategoryID
        Assert.Equal(New String() {CStr(id)}, printed("_CategoryID"))
        Assert.Equal(New String() {CStr(Scalar("SELECT CategoryName FROM Categories WHERE CategoryID = @p0", id))}, printed("_CategoryName"))
        Assert.Equal(New String() {CStr(Scalar("SELECT Description FROM Categories WHERE CategoryID = @p0", id))}, printed("_Description"))
        Dim products As New List(Of String)
        ' Builds the expected product names one at a time in ProductID order, so the array
        ' comparison also checks the sub-report's order.
        For i As Integer = 0 To CInt(Scalar("SELECT COUNT(*) FROM Products WHERE CategoryID = @p0", id)) - 1
            products.Add(CStr(Scalar("SELECT ProductName FROM Products WHERE CategoryID = @p0 ORDER BY ProductID LIMIT 1 OFFSET @p1", id, i)))
        Next
        ' Keeps the product check from passing on a category that has no products.
        Assert.NotEmpty(products)
        Assert.Equal(products.ToArray(), printed("_ProductName"))
        Assert.Contains("Products", items.Select(Function(i) i.Text))
        preview.Close()
        frm.Close()
    End Sub

    ''' <summary>
    ''' rptCustomer tags four labels with database column names ("_Phone 2", ...) that differ from
    ''' the properties (Phone2, ...): each prints every customer's value of that column.
    ''' </summary>
    Public Shared Sub PrintCustomerShowsColumnsNamedApart()
        Dim frm As frmMain = StartMain()
        Dim f As CXWinFormBase = frm.LoadForm(frm.TypeFromString("Customer"))
        Pump()
        CType(f, IToolbarHost).InvokeToolAction("Print")
        Pump()
        Assert.Empty(ReportedErrors)
        Dim preview As XtraReportPreviewForm = Application.OpenForms.OfType(Of XtraReportPreviewForm)().Single()
        ' Items from every page, since the customers can run onto several pages.
        Dim items = preview.Document.Pages.SelectMany(Function(p) p.Items)
        For Each strColumn As String In New String() {"Phone 2", "Fax 2", "Cell Phone", "Cell Phone 2"}
            Dim expected As New List(Of String)
            ' Expected values follow the form's record order, which the report is expected to
            ' print in.
            For Each c As Object In CType(f.DataSource, IList)
                expected.Add(Scalar("SELECT [" & strColumn & "] FROM Customers WHERE CustomerID = @p0", c.CustomerID).ToString())
            Next
            ' At least one customer must have a value, so the column cannot pass by printing
            ' blanks.
            Assert.Contains(expected, Function(v) v <> String.Empty)
            Assert.Equal(expected.ToArray(), items.Where(Function(i) Not i.Control Is Nothing AndAlso CStr(i.Control.Tag) = "_" & strColumn).Select(Function(i) i.Text).ToArray())
        Next
        preview.Close()
        frm.Close()
    End Sub

End Class
