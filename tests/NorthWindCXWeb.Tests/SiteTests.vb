' Runs the web site's jobs as a browser would: each test makes a fresh Browser, signs in as admin,
' opens a page and fires ASP.NET postbacks. Postback targets are scraped from the returned HTML
' with regular expressions, and RowTarget does this for one grid row. Each outcome is checked
' twice: on the page text, and on the site's database through the fixture's Query, which takes
' @p0, @p1… parameters and returns one string per row. xUnit gives every test in the class the
' same SiteFixture instance, and this class never resets the data between tests.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' The web program's jobs, done the way a browser does them against the site run-web.sh starts
''' (see SiteFixture): sign-in, the home page, the lists with search, paging, sorting and inline
''' editing, the record forms, and printing.
''' </summary>
Public Class SiteTests
    Implements IClassFixture(Of SiteFixture)

    ''' <summary>
    ''' The fixture shared by the whole class. It supplies the site's base URL and runs SQL against
    ''' the database the site uses.
    ''' </summary>
    Private ReadOnly mSite As SiteFixture

    ''' <summary>
    ''' xUnit builds a new SiteTests for each test but passes in the one class-wide fixture.
    ''' </summary>
    Public Sub New(ByVal site As SiteFixture)
        mSite = site
    End Sub

    ''' <summary>
    ''' A new Browser on each call, so no sign-in state passes between tests. The admin/admin pair
    ''' is the one the sign-in test shows landing on DefaultPage.aspx.
    ''' </summary>
    Private Function SignedIn() As Browser
        Dim b As New Browser()
        b.SignIn(mSite.BaseUrl, "admin", "admin")
        Return b
    End Function

    ''' <summary>
    ''' Opens a NorthWind list page, then posts the page toolbar's Show link so the grid holds the
    ''' table's rows before the caller reads them or acts on them.
    ''' </summary>
    Private Function OpenList(ByVal page As String) As Browser
        Dim b As Browser = SignedIn()
        b.Open(mSite.BaseUrl & "WebModules/NorthWind/" & page)
        b.PostBack("PageTool$lnkShow")
        Return b
    End Function

    ''' <summary>The postback target of the link with image text alt in the grid row whose key box holds key.</summary>
    Private Shared Function RowTarget(ByVal b As Browser, ByVal keyBox As String, ByVal key As String, ByVal alt As String) As String
        ' Splits the page into table rows. The match is non-greedy, and Singleline lets one row
        ' span several lines of HTML.
        For Each row As Match In Regex.Matches(b.Html, "<tr.*?</tr>", RegexOptions.Singleline)
            ' A row belongs to the key when an input has value equal to key and a name ending in
            ' "$" plus keyBox. For example, key "4" with "Category___CategoryID___" matches
            ' value="4" name="…$Category___CategoryID___". Only key is escaped; keyBox and alt go
            ' into the pattern as they stand.
            If Regex.IsMatch(row.Value, "value=""" & Regex.Escape(key) & """ name=""[^""]*\$" & keyBox & """") Then
                ' Quotes inside the link are HTML-encoded as &#39;, so the target is captured up
                ' to the first "&". If the row has no link whose image has that alt text, the
                ' failed match yields an empty string.
                Return Regex.Match(row.Value, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)""><img[^>]*alt='" & alt & "'").Groups(1).Value
            End If
        Next
        ' Nothing when no row carries the key.
        Return Nothing
    End Function

    <Fact>
    Public Sub SignInIsRefusedWithAWrongPasswordAndAcceptedWithTheRightOne()
        Dim b As New Browser()
        ' A refused sign-in stays on the login page and shows the failure text.
        b.SignIn(mSite.BaseUrl, "admin", "wrong")
        Assert.Contains("/WebModules/Accounts/Login.aspx", b.Uri.AbsolutePath)
        Assert.Contains("Sign-in failed", b.Text)

        ' The same Browser then signs in correctly and reaches the home page.
        b.SignIn(mSite.BaseUrl, "admin", "admin")
        Assert.EndsWith("/DefaultPage.aspx", b.Uri.AbsolutePath)
    End Sub

    <Fact>
    Public Sub HomePageShowsTheTitleAndTheLinksToTheLists()
        Dim b As Browser = SignedIn()
        Assert.Contains("Welcome To NorthWind Orders...", b.Text)
        ' Matching ">Name</a>" in the raw HTML checks that each name is a link's text, not just
        ' words on the page.
        For Each list As String In New String() {"Categories", "Products", "Suppliers", "Customers", "Orders", "Employees", "Shippers"}
            Assert.Contains(">" & list & "</a>", b.Html)
        Next
    End Sub

    <Theory>
    <InlineData("Category.aspx", "SELECT CategoryName FROM Categories")>
    <InlineData("Customer.aspx", "SELECT CompanyName FROM Customers")>
    <InlineData("Employees.aspx", "SELECT LastName FROM Employees")>
    <InlineData("Order.aspx", "SELECT ShipName FROM Orders")>
    <InlineData("Product.aspx", "SELECT ProductName FROM Products")>
    <InlineData("Shipper.aspx", "SELECT CompanyName FROM Shippers")>
    <InlineData("Supplier.aspx", "SELECT CompanyName FROM Suppliers")>
    Public Sub ListShowsTheRowsOfItsTable(ByVal page As String, ByVal sql As String)
        ' Each table's rows must all appear. The count line "N record" also matches the plural "N
        ' records".
        Dim b As Browser = OpenList(page)
        Dim rows As String() = mSite.Query(sql)
        Assert.NotEmpty(rows)
        For Each value As String In rows
            Assert.Contains(value, b.Text)
        Next
        Assert.Contains(rows.Length & " record", b.Text)
    End Sub

    <Fact>
    Public Sub CategorySearchFindsOneRowAndThenNone()
        Dim b As Browser = SignedIn()
        b.Open(mSite.BaseUrl & "WebModules/NorthWind/Category.aspx")
        ' The search panel opens with the toolbar's Search link. The search itself posts to
        ' cxsSearch with argument "search", and the first value box of a field's line is named
        ' field & "_Value1".
        b.PostBack("PageTool$lnkSearch")
        b.PostBack("cxsSearch", "search", New NameValueCollection From {{"CategoryName_Value1", "Bakery"}})
        Assert.Contains("1 record", b.Text)
        Assert.Contains("Breads, rolls and biscuits", b.Text)

        ' The panel has to be opened again before each new search.
        b.PostBack("PageTool$lnkSearch")
        b.PostBack("cxsSearch", "search", New NameValueCollection From {{"CategoryName_Value1", "No such name"}})
        Assert.Contains("0 records", b.Text)
    End Sub

    <Theory>
    <InlineData("Customer.aspx", "CompanyName", "SELECT CompanyName FROM Customers")>
    <InlineData("Employees.aspx", "LastName", "SELECT LastName FROM Employees")>
    <InlineData("Order.aspx", "ShipName", "SELECT ShipName FROM Orders")>
    <InlineData("Product.aspx", "ProductName", "SELECT ProductName FROM Products")>
    <InlineData("Shipper.aspx", "CompanyName", "SELECT CompanyName FROM Shippers")>
    <InlineData("Supplier.aspx", "CompanyName", "SELECT CompanyName FROM Suppliers")>
    Public Sub ListSearchFindsTheMatchingRowOnly(ByVal page As String, ByVal field As String, ByVal sql As String)
        ' values(1) is the second row, so the table needs at least two rows. That value must occur
        ' once in the column for the "1 record" check to hold.
        Dim values As String() = mSite.Query(sql)
        Dim b As Browser = SignedIn()
        b.Open(mSite.BaseUrl & "WebModules/NorthWind/" & page)
        b.PostBack("PageTool$lnkSearch")
        b.PostBack("cxsSearch", "search", New NameValueCollection From {{field & "_Value1", values(1)}})
        Assert.Contains("1 record", b.Text)
        Assert.Contains(values(1), b.Text)
    End Sub

    <Fact>
    Public Sub CategoryListPagesAndSorts()
        Dim b As Browser = SignedIn()
        b.Open(mSite.BaseUrl & "WebModules/NorthWind/Category.aspx")
        ' Descending order matches the header link's first click. With three rows a page,
        ' names(0..2) fill page 1 and names(3) begins page 2, so "Page 1 of 2" requires four to
        ' six categories.
        Dim names As String() = mSite.Query("SELECT CategoryName FROM Categories ORDER BY CategoryName DESC")
        ' Three rows a page: the header's sort link for Category Name, first click descending.
        b.PostBack(Regex.Match(b.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)""><nobr>Category Name").Groups(1).Value)
        Dim shown As String = b.Text
        ' Checks the order of the first three names by their positions in the page text.
        Assert.True(shown.IndexOf(names(0)) < shown.IndexOf(names(1)) AndAlso shown.IndexOf(names(1)) < shown.IndexOf(names(2)))
        Assert.DoesNotContain(names(3), shown)
        Assert.Contains("Page 1 of 2", shown)

        ' Takes the page's last postback target as the pager link to page 2.
        b.PostBack(b.Targets().Last())
        Assert.Contains(names(3), b.Text)
        Assert.DoesNotContain(names(0), b.Text)
    End Sub

    <Fact>
    Public Sub CategoryRowIsEditedInPlaceAndSaved()
        Dim b As Browser = OpenList("Category.aspx")
        ' Edit turns the row with CategoryID 4 into edit boxes.
        b.PostBack(RowTarget(b, "Category___CategoryID___", "4", "Edit"))
        ' The Save target is read from the new HTML, because the row now shows Save in place of
        ' Edit. Category___DescriptionE is that row's edit box.
        b.PostBack(RowTarget(b, "Category___CategoryID___", "4", "Save"), "", New NameValueCollection From {{"Category___DescriptionE", "Aged and fresh cheeses"}})
        Assert.Contains("Aged and fresh cheeses", b.Text)
        Assert.Equal("Aged and fresh cheeses", mSite.Query("SELECT Description FROM Categories WHERE CategoryID = 4")(0))
    End Sub

    <Fact>
    Public Sub SortingClosesTheRowInEditSoItsSaveCannotOverwriteAnotherProduct()
        Dim b As Browser = OpenList("Product.aspx")
        ' Opening product 1 for editing makes the ProductName edit box appear.
        b.PostBack(RowTarget(b, "Product___ProductID___", "1", "Edit"))
        Assert.Contains("Product___ProductNameE", b.Html)
        ' Sorting by Product Name reorders the rows. The edit box must be gone afterwards, or it
        ' would sit over a different product.
        b.PostBack(Regex.Match(b.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)""><nobr>Product Name").Groups(1).Value)
        Assert.DoesNotContain("Product___ProductNameE", b.Html)
    End Sub

    <Fact>
    Public Sub CategoryRowIsInsertedAndDeleted()
        Dim b As Browser = OpenList("Category.aspx")
        ' "Add a row" adds an empty row in edit mode.
        b.PostBack(Regex.Match(b.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">Add a row").Groups(1).Value)
        ' Only the row in edit mode shows a Save image, so the first Save link on the page is the
        ' new row's.
        Dim update As String = Regex.Match(b.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)""><img[^>]*alt='Save'").Groups(1).Value
        b.PostBack(update, "", New NameValueCollection From {{"Category___CategoryNameE", "Frozen"}, {"Category___DescriptionE", "Ice cream"}})
        ' The database assigns the key, so it is read back by the unique name before the row is
        ' deleted.
        Dim id As String = mSite.Query("SELECT CategoryID FROM Categories WHERE CategoryName = 'Frozen'")(0)
        Assert.Contains("Ice cream", b.Text)

        b.PostBack(RowTarget(b, "Category___CategoryID___", id, "Delete"))
        Assert.DoesNotContain("Ice cream", b.Text)
        Assert.Empty(mSite.Query("SELECT CategoryID FROM Categories WHERE CategoryName = 'Frozen'"))
    End Sub

    <Fact>
    Public Sub NewShipperIsSavedFromItsFormAndListed()
        Dim b As Browser = SignedIn()
        b.Open(mSite.BaseUrl & "WebModules/NorthWind/Shipper.aspx")
        b.PostBack("PageTool$lnkNew")
        ' The form's toolbar posts Save with fields suffixed X. On success it returns to the list
        ' page.
        b.PostBack("MyToolbar", "Save", New NameValueCollection From {{"Shipper___CompanyNameX", "Quayside Express"}, {"Shipper___PhoneX", "(503) 555-0100"}})
        Assert.EndsWith("/Shipper.aspx", b.Uri.AbsolutePath)
        ' The list needs Show again before its rows appear.
        b.PostBack("PageTool$lnkShow")
        Assert.Contains("Quayside Express", b.Text)
        ' Exactly one row, so the save did not write the shipper twice.
        Assert.Single(mSite.Query("SELECT ShipperID FROM Shippers WHERE CompanyName = 'Quayside Express'"))
    End Sub

    <Fact>
    Public Sub CategoryFormRefusesAnInvalidNameAndSavesNothing()
        Dim b As Browser = SignedIn()
        b.Open(mSite.BaseUrl & "WebModules/NorthWind/CategoryForm.aspx?CategoryID=3")
        ' Only the name box is posted. The "@" makes the form reject the save and send the browser
        ' to ShowError.aspx.
        b.PostBack("MyToolbar", "Save", New NameValueCollection From {{"Category___CategoryNameX", "Bread@Home"}})
        Assert.EndsWith("/ShowError.aspx", b.Uri.AbsolutePath)
        Assert.Contains("not valid", b.Text)
        ' Category 3 keeps its name, so nothing was written.
        Assert.Equal("Bakery", mSite.Query("SELECT CategoryName FROM Categories WHERE CategoryID = 3")(0))
    End Sub

    <Fact>
    Public Sub OrderFormAddsAnOrderDetailRow()
        Dim b As Browser = SignedIn()
        Dim order As String = "2"
        ' Order 2's line count before the new line is added.
        Dim before As Integer = mSite.Query("SELECT ProductID FROM [Order Details] WHERE OrderID = @p0", order).Length
        ' A product not yet on the order, so the new (OrderID, ProductID) line cannot clash with
        ' an existing one.
        Dim product As String = mSite.Query("SELECT ProductID FROM Products WHERE ProductID NOT IN (SELECT ProductID FROM [Order Details] WHERE OrderID = @p0) LIMIT 1", order)(0)
        b.Open(mSite.BaseUrl & "WebModules/NorthWind/OrderForm.aspx?OrderID=" & order)
        b.PostBack(Regex.Match(b.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">Add a row").Groups(1).Value)
        Dim update As String = Regex.Match(b.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)""><img[^>]*alt='Save'").Groups(1).Value
        ' The fields end in E, the inline grid's edit boxes; 3.5 × 2 with no discount.
        b.PostBack(update, "", New NameValueCollection From {{"OrderDetail___ProductIDE", product}, {"OrderDetail___UnitPriceE", "3.5"}, {"OrderDetail___QuantityE", "2"}, {"OrderDetail___DiscountE", "0"}})
        Assert.Equal(before + 1, mSite.Query("SELECT ProductID FROM [Order Details] WHERE OrderID = @p0", order).Length)
        Assert.Equal("2", mSite.Query("SELECT Quantity FROM [Order Details] WHERE OrderID = @p0 AND ProductID = @p1", order, product)(0))
    End Sub

    <Fact>
    Public Sub OrderRowIsInsertedForAnEmployeeWithoutAFirstName()
        ' The employee list reads "Last, First"; an empty first name leaves "Quill, ".
        mSite.Query("INSERT INTO Employees (LastName, FirstName) VALUES ('Quill', '')")
        Dim employee As String = mSite.Query("SELECT EmployeeID FROM Employees WHERE LastName = 'Quill'")(0)
        Dim b As Browser = OpenList("Order.aspx")
        b.PostBack(Regex.Match(b.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">Add a row").Groups(1).Value)
        Dim update As String = Regex.Match(b.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)""><img[^>]*alt='Save'").Groups(1).Value
        ' Uses the employee whose first name is empty, a value the form's employee list must still
        ' accept.
        b.PostBack(update, "", New NameValueCollection From {{"Order___ShipNameE", "Quill Stores"}, {"Order___EmployeeIDE", employee}, {"Order___ShipViaE", "1"}, {"Order___CustomerIDE", "BLUEH"}, {"Order___FreightE", "0"}})
        Assert.Equal(employee, mSite.Query("SELECT EmployeeID FROM Orders WHERE ShipName = 'Quill Stores'")(0))
        Assert.Contains("Quill Stores", b.Text)
    End Sub

    <Fact>
    Public Sub CustomerFormRefusesAnEmptiedKeyAndSavesNothing()
        Dim b As Browser = SignedIn()
        b.Open(mSite.BaseUrl & "WebModules/NorthWind/CustomerForm.aspx?CustomerID=TIDEW")
        ' An emptied key reaches the database, which refuses it with a NOT NULL error shown on
        ' ShowError.aspx.
        b.PostBack("MyToolbar", "Save", New NameValueCollection From {{"Customer___CustomerIDX", ""}})
        Assert.EndsWith("/ShowError.aspx", b.Uri.AbsolutePath)
        Assert.Contains("NOT NULL constraint failed: Customers.CustomerID", b.Text)
        Assert.Contains("TIDEW", mSite.Query("SELECT CustomerID FROM Customers"))
    End Sub

    <Fact>
    Public Sub ChangedKeyIsSavedAndThePageShowsTheSavedRecord()
        mSite.Query("INSERT INTO Customers (CustomerID, CompanyName) VALUES (@p0, @p1)", "WEBCU", "Web Customer")
        Dim b As Browser = SignedIn()
        b.Open(mSite.BaseUrl & "WebModules/NorthWind/CustomerForm.aspx?CustomerID=WEBCU")
        ' Changes the primary key of the record shown on the form.
        b.PostBack("MyToolbar", "Save", New NameValueCollection From {{"Customer___CustomerIDX", "WEBC2"}})
        Assert.EndsWith("/CustomerForm.aspx", b.Uri.AbsolutePath)
        ' After saving, the form reloads the record under its new key.
        Assert.Contains("value=""WEBC2""", b.Html)
        Assert.Equal("Web Customer", mSite.Query("SELECT CompanyName FROM Customers WHERE CustomerID = @p0", "WEBC2")(0))

        ' An order line moved to another product.
        mSite.Query("INSERT INTO [Order Details] (OrderID, ProductID, UnitPrice, Quantity, Discount) VALUES (@p0, @p1, @p2, @p3, @p4)", 3, 4, 5, 9, 0)
        b.Open(mSite.BaseUrl & "WebModules/NorthWind/OrderDetailForm.aspx?OrderID=3&ProductID=4")
        ' Moves the order line (3, 4) to product 5. Quantity 9 must follow the line to its new
        ' key.
        b.PostBack("MyToolbar", "Save", New NameValueCollection From {{"OrderDetail___ProductIDX", "5"}})
        Assert.EndsWith("/OrderDetailForm.aspx", b.Uri.AbsolutePath)
        Assert.Contains("selected=""selected"" value=""5""", b.Html)
        Assert.Equal("9", mSite.Query("SELECT Quantity FROM [Order Details] WHERE OrderID = @p0 AND ProductID = @p1", 3, 5)(0))
    End Sub

    <Fact>
    Public Sub SupplierThatProductsUseIsNotDeleted()
        Dim b As Browser = OpenList("Supplier.aspx")
        ' Supplier 3 still has products, so the delete fails on the foreign key and the supplier
        ' stays.
        b.PostBack(RowTarget(b, "Supplier___SupplierID___", "3", "Delete"))
        Assert.EndsWith("/ShowError.aspx", b.Uri.AbsolutePath)
        Assert.Contains("FOREIGN KEY constraint failed", b.Text)
        Assert.Contains("Mill Street Bakers", mSite.Query("SELECT CompanyName FROM Suppliers"))
    End Sub

    <Fact>
    Public Sub NewInAPortalModuleOpensItsFormInInsertModeAndSaves()
        Dim b As Browser = SignedIn()
        b.Open(mSite.BaseUrl & "WebModules/NorthWind/Host.aspx")
        ' Host.aspx holds two modules, and their control names carry their pane's prefix. New
        ' sends the browser to the module's form, and Save brings it back to Host.aspx.
        b.PostBack("ContentPane$Module$PageTool$lnkNew")
        Assert.EndsWith("/OrderDetailForm.aspx", b.Uri.AbsolutePath)
        b.PostBack("MyToolbar", "Save", New NameValueCollection From {{"OrderDetail___OrderIDX", "3"}, {"OrderDetail___ProductIDX", "2"}, {"OrderDetail___UnitPriceX", "21.75"}, {"OrderDetail___QuantityX", "7"}, {"OrderDetail___DiscountX", "0"}})
        Assert.EndsWith("/Host.aspx", b.Uri.AbsolutePath)
        ' Query joins a row's columns with "|", so "3|2|7" is order 3, product 2, quantity 7.
        Assert.Contains("3|2|7", mSite.Query("SELECT OrderID, ProductID, Quantity FROM [Order Details]"))

        ' The bottom pane's module opens the colour form for order lines.
        b.PostBack("BottomPane$Module$PageTool$lnkNew")
        Assert.EndsWith("/OrderDetailColorForm.aspx", b.Uri.AbsolutePath)
        b.PostBack("MyToolbar", "Save", New NameValueCollection From {{"OrderDetailColor___OrderIDX", "3"}, {"OrderDetailColor___ProductIDX", "6"}, {"OrderDetailColor___ColorX", "Purple"}, {"OrderDetailColor___QtyX", "5"}})
        Assert.EndsWith("/Host.aspx", b.Uri.AbsolutePath)
        Assert.Contains("3|6|Purple|5", mSite.Query("SELECT OrderID, ProductID, Color, Qty FROM [Order Detail Color]"))
    End Sub

    <Fact>
    Public Sub PrintedCategoryListIsAPdfCarryingItsRows()
        Dim b As Browser = OpenList("Category.aspx")
        b.PostBack("PageTool$lnkPrint")
        Assert.Equal("application/pdf", b.ContentType)
        ' The PDF bytes are read as ASCII text, so text operators can be searched as strings.
        Dim pdf As String = Encoding.ASCII.GetString(b.Body)
        Assert.StartsWith("%PDF-", pdf)
        For Each name As String In mSite.Query("SELECT CategoryName FROM Categories")
            ' Each name must appear as a PDF string shown by the Tj operator. This holds only when
            ' the text is stored uncompressed and the name needs no escaping.
            Assert.Contains("(" & name & ") Tj", pdf)
        Next
    End Sub

End Class
