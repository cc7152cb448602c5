' Exercises the web program's business objects against the SQLite sample database: filtered lists,
' child collections, saving, deleting and validation rules. The class sits in the "Database"
' collection, so it shares one DatabaseFixture, and so one database file, with the desktop tests
' for the whole run, and rows one test adds stay there for later tests. xUnit builds a new
' instance for each test, so the constructor signs the administrator in before every test. Tests
' that rename or delete work on products or orders they insert themselves, and tests that touch
' sample rows expect the change to be refused.
Imports Xunit
Imports VelreLor.BusinessObject.Filters
Imports NorthWindCX.BusinessObject

''' <summary>The web program's business objects (part 007) on the sample data.</summary>
<Collection("Database")>
Public Class NorthWindCXTests
    Private ReadOnly db As DatabaseFixture

    Public Sub New(ByVal fixture As DatabaseFixture)
        db = fixture
        ' Signing in again for each instance means a test that leaves a refused sign-in on the
        ' thread does not affect the next one.
        db.SignIn()
    End Sub

    <Fact>
    Public Sub CategoriesLoadWithAFilter()
        Dim filters As New CXFilters
        ' Of the category names, only "Cheeses" contains "ee", so the filter must narrow the list
        ' to exactly that row.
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
        ' Save has to fill ProductID from the database's new identity value, which the callers
        ' then read back.
        p.Save()
        Return p
    End Function

    <Fact>
    Public Sub NewProductGetsItsIdentityKey()
        Dim p As Product = AddProduct("Walnut Bread")
        ' The key must be above 6 after Save, and reloading by it must find the same name, so the
        ' key came from the stored row.
        Assert.True(p.ProductID > 6)
        Assert.False(p.IsNew)
        Assert.Equal("Walnut Bread", Product.Load(p.ProductID, 0).ProductName)
    End Sub

    <Fact>
    Public Sub ChangedProductIsSaved()
        Dim id As Integer = AddProduct("Seed Roll").ProductID
        ' The product is reloaded rather than reused, so the rename goes through the update path
        ' of an existing row, not the insert.
        Dim p As Product = Product.Load(id, 0)
        p.ProductName = "Poppy Seed Roll"
        p.Save()
        Assert.Equal("Poppy Seed Roll", Product.Load(id, 0).ProductName)
    End Sub

    <Fact>
    Public Sub DeletedProductIsGone()
        Dim id As Integer = AddProduct("Spelt Crackers").ProductID
        Product.Delete(id, 0)
        ' The assertion relies on Load handing back an object marked new when no row has the key.
        Assert.True(Product.Load(id, 0).IsNew)
    End Sub

    <Fact>
    Public Sub OrderLoadsWithDetailsColoursAndSerialNumbers()
        Dim o As Order = Order.Load(2, 3)
        Assert.Equal("CORNR", o.CustomerID)
        Assert.Equal(2, o.OrderDetails.Count)
        ' FindObject gives the position of the line whose ProductID is 2, which then indexes
        ' OrderDetails.
        Dim cider As OrderDetail = o.OrderDetails(o.OrderDetails.FindObject("ProductID", 2))
        Assert.Equal(1, cider.OrderDetailColors.Count)
        Assert.Equal("Blue", cider.OrderDetailColors(0).Color)
        Assert.Equal(1, cider.OrderDetailSNs.Count)
    End Sub

    <Fact>
    Public Sub EmptiedKeyOrNameIsRefusedAndNothingSaved()
        ' As in Jet, a key or a name the lists show takes no Null (the "" the object stores as Null).
        Dim c As Customer = Customer.Load("TIDEW", 0)
        c.CustomerID = ""
        Assert.Throws(Of VelreLor.BusinessObject.CXAppException)(Sub() c.Save())
        ' The customer is reloaded from the database, so the check sees the stored row and not the
        ' object that still holds the empty key.
        Assert.Equal("Tidewater Foods", Customer.Load("TIDEW", 0).CompanyName)
        Dim cat As Category = Category.Load(2, 0)
        cat.CategoryName = ""
        Assert.Throws(Of VelreLor.BusinessObject.CXAppException)(Sub() cat.Save())
        Assert.Equal("Spreads", Category.Load(2, 0).CategoryName)
    End Sub

    <Fact>
    Public Sub ShipperInUseIsNotDeleted()
        ' Orders ship with shipper 1: the database refuses the delete and keeps the row.
        Dim ex As Exception = Assert.Throws(Of VelreLor.BusinessObject.CXAppException)(Sub() Shipper.Delete(1, 0))
        ' ToString includes inner exceptions, so the database's FOREIGN KEY message is found even
        ' when wrapped in the CXAppException.
        Assert.Contains("FOREIGN KEY", ex.ToString())
        Assert.Equal("Swift Parcel", Shipper.Load(1, 0).CompanyName)
    End Sub

    <Fact>
    Public Sub OrderIsDeletedWithItsLinesColoursAndSerialNumbers()
        ' The order is written with plain SQL so the test owns rows no other test counts;
        ' last_insert_rowid() returns the new OrderID in the same call.
        Dim id As Integer = CInt(db.Scalar("INSERT INTO Orders (CustomerID, ShipVia) VALUES (@p0, @p1); SELECT last_insert_rowid()", "TIDEW", 2))
        ' One call runs all three inserts: @p0 and @p1 are the order and product in each, @p2 and
        ' @p3 the colour and quantity, @p4 the serial number.
        db.Scalar("INSERT INTO [Order Details] (OrderID, ProductID) VALUES (@p0, @p1); " &
                  "INSERT INTO [Order Detail Color] (OrderID, ProductID, Color, Qty) VALUES (@p0, @p1, @p2, @p3); " &
                  "INSERT INTO [Order Detail SerialNumbers] (OrderID, ProductID, SerialNumber) VALUES (@p0, @p1, @p4)", id, 4, "Red", 2, "PJ-0001")
        Order.Delete(id, 0)
        Assert.True(Order.Load(id, 0).IsNew)
        ' SQLite returns the summed COUNTs as a 64-bit integer, so the expected value is 0L to
        ' compare equal to the boxed result.
        Assert.Equal(0L, db.Scalar("SELECT (SELECT COUNT(*) FROM [Order Details] WHERE OrderID = @p0) + (SELECT COUNT(*) FROM [Order Detail Color] WHERE OrderID = @p0) + " &
                                   "(SELECT COUNT(*) FROM [Order Detail SerialNumbers] WHERE OrderID = @p0)", id))
    End Sub

    <Fact>
    Public Sub OrdersAreFoundOutsideAndInsideAFreightRange()
        Dim filters As New CXFilters
        filters.Add(New CXRangeFilter("Freight", ConditionOperator.NotBetween, 10D, 20D, False))
        ' The IDs are sorted first, so the check does not depend on the order LoadList returns the
        ' rows in.
        Assert.Equal({2, 3}, Order.LoadList(filters, 0).Cast(Of Order).Select(Function(o) o.OrderID).OrderBy(Function(i) i))
        ' The same range as two conditions on the one column.
        filters = New CXFilters
        filters.Add(New CXRangeFilter("Freight", ConditionOperator.GreaterThan, 10D, Nothing, False))
        filters.Add(New CXRangeFilter("Freight", ConditionOperator.LessThan, 20D, Nothing, False))
        ' Only order 1 comes back, so the two conditions on Freight must both hold rather than
        ' either one.
        Assert.Equal({1}, Order.LoadList(filters, 0).Cast(Of Order).Select(Function(o) o.OrderID))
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
        ' Save is refused while IsValid is false, with CSLA's ValidationException rather than a
        ' database error.
        Assert.Throws(Of CSLA.ValidationException)(Sub() cat.Save())
        ' A mended name clears the rule.
        cat.CategoryName = "Jams"
        Assert.True(cat.IsValid)
    End Sub

End Class
