' Exercises the desktop program's business objects against the same shared SQLite file as the web
' program's tests, in the same "Database" collection. Each test class instance signs the
' administrator in first, and tests that rename or delete work on products they add themselves.
' Besides loading, saving, deleting and validation, one test checks the signed-in principal and
' that a wrong password leaves the thread unauthenticated.
Imports Xunit
Imports VelreLor.BusinessObject.Filters
Imports NorthWind.BusinessObject

''' <summary>The desktop program's business objects (part 022) on the sample data.</summary>
<Collection("Database")>
Public Class NorthWindTests
    Private ReadOnly db As DatabaseFixture

    Public Sub New(ByVal fixture As DatabaseFixture)
        db = fixture
        db.SignIn()
    End Sub

    <Fact>
    Public Sub CategoriesLoadWithAFilter()
        Dim filters As New CXFilters
        ' Of the category names, only "Spreads" contains "ea", so exactly one row may match.
        filters.Add(New CXRangeFilter("CategoryName", ConditionOperator.LikeWise, "ea", Nothing, False))
        Dim list As Categories = Category.LoadList(filters, 0)
        Assert.Equal(1, list.Count)
        Assert.Equal("Spreads", list(0).CategoryName)
    End Sub

    <Fact>
    Public Sub CategoryLoadsWithItsProducts()
        Dim cat As Category = Category.Load(1, 1)
        Assert.Equal("Drinks", cat.CategoryName)
        Assert.Equal(2, cat.Products.Count)
    End Sub

    Private Shared Function AddProduct(ByVal name As String) As Product
        Dim p As Product = Product.newProduct()
        p.ProductName = name
        p.CategoryID = 2
        p.SupplierID = 2
        p.Save()
        Return p
    End Function

    <Fact>
    Public Sub NewProductGetsItsIdentityKey()
        Dim p As Product = AddProduct("Quince Paste")
        ' A key above 6 after Save shows the object took the database's new identity value rather
        ' than keeping its unsaved key.
        Assert.True(p.ProductID > 6)
        Assert.False(p.IsNew)
        Assert.Equal("Quince Paste", Product.Load(p.ProductID, 0).ProductName)
    End Sub

    <Fact>
    Public Sub ChangedProductIsSaved()
        Dim id As Integer = AddProduct("Rose Jelly").ProductID
        Dim p As Product = Product.Load(id, 0)
        p.ProductName = "Rose Petal Jelly"
        p.Save()
        Assert.Equal("Rose Petal Jelly", Product.Load(id, 0).ProductName)
    End Sub

    <Fact>
    Public Sub DeletedProductIsGone()
        Dim id As Integer = AddProduct("Fig Spread").ProductID
        Product.Delete(id, 0)
        ' The test counts on Load returning an object marked new when no row has the key.
        Assert.True(Product.Load(id, 0).IsNew)
    End Sub

    <Fact>
    Public Sub OrderLoadsWithDetailsColoursAndSerialNumbers()
        Dim o As Order = Order.Load(1, 3)
        Assert.Equal("BLUEH", o.CustomerID)
        Assert.Equal(2, o.OrderDetails.Count)
        ' FindObject returns the position of the line with that ProductID, used as the index into
        ' OrderDetails.
        Dim juice As OrderDetail = o.OrderDetails(o.OrderDetails.FindObject("ProductID", 1))
        Assert.Equal(2, juice.OrderDetailColors.Count)
        ' Colours and serial numbers are checked on different lines of the same order, so both
        ' child collections must load for each line.
        Dim honey As OrderDetail = o.OrderDetails(o.OrderDetails.FindObject("ProductID", 3))
        Assert.Equal(2, honey.OrderDetailSNs.Count)
    End Sub

    <Fact>
    Public Sub EmployeesLookupShowsLastCommaFirst()
        Dim ds As DataSet = New Lookup().GetEmployeeList(VelreLor.BusinessObject.CXLookupCallTypeConstants.ccReset, Nothing)
        Assert.Equal("Berg, Anna", ds.Tables(0).Rows(0)("Employee NAME"))
    End Sub

    <Fact>
    Public Sub BrokenRuleRefusesTheSave()
        ' The category name rule forbids '@'.
        Dim cat As Category = Category.newCategory()
        cat.CategoryName = "Tea@Co"
        Assert.False(cat.IsValid)
        ' Save throws while the rule is broken; the filtered lookup that follows confirms no row
        ' named "Tea@Co" reached the database.
        Assert.Throws(Of CSLA.ValidationException)(Sub() cat.Save())
        Dim filters As New CXFilters
        filters.Add(New CXRangeFilter("CategoryName", ConditionOperator.Equal, "Tea@Co", Nothing, False))
        Assert.Equal(0, Category.LoadList(filters, 0).Count)
    End Sub

    <Fact>
    Public Sub AdministratorSignsInAndAWrongPasswordIsRefused()
        ' The cast succeeds only if Login put a CXBusinessPrincipal on the current thread, which
        ' is where the constructor's sign-in leaves it.
        Dim principal = CType(System.Threading.Thread.CurrentPrincipal, VelreLor.BusinessObject.Security.CXBusinessPrincipal)
        Assert.True(principal.Identity.IsAuthenticated)
        Assert.Equal("admin", principal.Identity.Name)
        Assert.True(principal.DeleteOK("Product"))

        ' A refused login still replaces the thread's principal, now with an unauthenticated
        ' identity; the next test's constructor signs in again.
        VelreLor.BusinessObject.Security.CXBusinessPrincipal.Login("admin", "wrong")
        Assert.False(System.Threading.Thread.CurrentPrincipal.Identity.IsAuthenticated)
    End Sub

End Class
