Imports Xunit
Imports VelreLor.BusinessObject.Filters
Imports NorthWindCX.BusinessObject

''' <summary>The web program's business objects (part 007) on the sample data.</summary>
<Collection("Database")>
Public Class NorthWindCXTests
    Private ReadOnly db As DatabaseFixture

    Public Sub New(ByVal fixture As DatabaseFixture)
        db = fixture
        db.SignIn()
    End Sub

    <Fact>
    Public Sub CategoriesLoadWithAFilter()
        Dim filters As New CXFilters
        filters.Add(New CXRangeFilter("CategoryName", ConditionOperator.LikeWise, "ee", Nothing, False))
        Dim list As Categories = Category.LoadList(filters, 0)
        Assert.Equal(1, list.Count)
        Assert.Equal("Cheeses", list(0).CategoryName)
    End Sub

    <Fact>
    Public Sub CategoryLoadsWithItsProducts()
        Dim cat As Category = Category.Load(3, 1)
        Assert.Equal("Bakery", cat.CategoryName)
        Assert.Equal(2, cat.Products.Count)
    End Sub

    Private Shared Function AddProduct(ByVal name As String) As Product
        Dim p As Product = Product.NewProduct()
        p.ProductName = name
        p.CategoryID = 4
        p.SupplierID = 3
        p.Save()
        Return p
    End Function

    <Fact>
    Public Sub NewProductGetsItsIdentityKey()
        Dim p As Product = AddProduct("Walnut Bread")
        Assert.True(p.ProductID > 6)
        Assert.False(p.IsNew)
        Assert.Equal("Walnut Bread", Product.Load(p.ProductID, 0).ProductName)
    End Sub

    <Fact>
    Public Sub ChangedProductIsSaved()
        Dim id As Integer = AddProduct("Seed Roll").ProductID
        Dim p As Product = Product.Load(id, 0)
        p.ProductName = "Poppy Seed Roll"
        p.Save()
        Assert.Equal("Poppy Seed Roll", Product.Load(id, 0).ProductName)
    End Sub

    <Fact>
    Public Sub DeletedProductIsGone()
        Dim id As Integer = AddProduct("Spelt Crackers").ProductID
        Product.Delete(id, 0)
        Assert.True(Product.Load(id, 0).IsNew)
    End Sub

    <Fact>
    Public Sub OrderLoadsWithDetailsColoursAndSerialNumbers()
        Dim o As Order = Order.Load(2, 3)
        Assert.Equal("CORNR", o.CustomerID)
        Assert.Equal(2, o.OrderDetails.Count)
        Dim cider As OrderDetail = o.OrderDetails(o.OrderDetails.FindObject("ProductID", 2))
        Assert.Equal(1, cider.OrderDetailColors.Count)
        Assert.Equal("Blue", cider.OrderDetailColors(0).Color)
        Assert.Equal(1, cider.OrderDetailSNs.Count)
    End Sub

    <Fact>
    Public Sub EmployeesLookupShowsLastCommaFirst()
        Dim ds As DataSet = New Lookup().GetEmployeeList(VelreLor.BusinessObject.CXLookupCallTypeConstants.ccReset, Nothing)
        Assert.Equal("Okafor, Daniel", ds.Tables(0).Rows(2)("Employee NAME"))
    End Sub

    <Fact>
    Public Sub BrokenRuleRefusesTheSave()
        ' The category name rule forbids '@'.
        Dim cat As Category = Category.NewCategory()
        cat.CategoryName = "Jams@Home"
        Assert.False(cat.IsValid)
        Assert.Throws(Of CSLA.ValidationException)(Sub() cat.Save())
    End Sub

End Class
