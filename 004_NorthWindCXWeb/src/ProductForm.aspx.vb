' Page_Load does its setup on the first request only. It captions the toolbar and stores the
' return address in Session under this page's full URL. It also puts the ReturnToList flag, the
' __Insert flag and the ProductID key into view state before calling DoRefreshPage. Postbacks rely
' on that view state alone. RefreshData turns the key into an equality filter or, when inserting,
' a new Product, DoDataBind shows the first item of DataSource, and SaveData copies the controls
' into a loaded or new Product and saves it.
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.ASPNet.WebControls

''' <summary>
''' One product, chosen by the ProductID request parameter or started blank with __Insert: Save, Undo, Print and Back, the same as the other record forms.
''' </summary>
Public Class ProductFormBase__
    Inherits VelreLor.ASPNet.WebForm.CXWebDataForm

    ''' <summary>
    ''' SaveData reads back every control except Product___ProductIDX, so the key always comes from
    ''' view state.
    ''' </summary>
    Protected WithEvents Product___ProductIDX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Product___ProductNameX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Product___QuantityPerUnitX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Product___UnitPriceX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Product___UnitsInStockX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Product___UnitsOnOrderX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Product___ReorderLevelX As System.Web.UI.WebControls.TextBox
    Protected WithEvents Product___CategoryIDX As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Product___SupplierIDX As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Product___DiscontinuedX As System.Web.UI.WebControls.CheckBox
    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal
    Protected WithEvents MyToolbar As VelreLor.ASPNet.WebControls.CXToolbar
    Protected Header As SiteHeader

    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(NorthWindCX.BusinessObject.Product)
        End Get
    End Property

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bInsert, bReturnToList As Boolean

        If Not Page.IsPostBack Then
            MyToolbar.Buttons.Item("Save").Text = CXWebFormBase.GetGlobalResourceString("Save")
            MyToolbar.Buttons.Item("Undo").Text = CXWebFormBase.GetGlobalResourceString("Undo")
            MyToolbar.Buttons.Item("Print").Text = CXWebFormBase.GetGlobalResourceString("Print")
            MyToolbar.Buttons.Item("Back").Text = CXWebFormBase.GetGlobalResourceString("BackToList")

            ViewState("MyAbsoluteUri") = Request.Url.AbsoluteUri
            ' The return address is stored once per exact URL, query included, for the session,
            ' and later visits keep it.
            If Session.Item(Request.Url.AbsoluteUri) Is Nothing Then
                Dim strUrlReturnTo As String = String.Empty
                ' A referrer counts only when it is on the same host, compared without regard to
                ' case. Otherwise the Product list page is used.
                If Not Request.UrlReferrer Is Nothing AndAlso String.Compare(Request.UrlReferrer.Host, Request.Url.Host, True) = 0 Then
                    strUrlReturnTo = Request.UrlReferrer.AbsoluteUri
                End If
                If strUrlReturnTo = String.Empty Then
                    strUrlReturnTo = ResolveUrl("Product.aspx")
                End If
                Session.Item(Request.Url.AbsoluteUri) = strUrlReturnTo
            End If

            Dim oLay As VelreLor.UserInterface.Layout.CXObjectLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)
            PageTitle.Text = oLay.CaptionText()
            Header.Caption = PageTitle.Text & CXWebFormBase.GetGlobalResourceString("Form")
            If Proxy.GetLayout.GetObjectIcon(oLay) <> "" Then
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(oLay) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            ' A missing or unreadable value ends as False through the Catch, and the Finally
            ' always stores a Boolean.
            Try
                bReturnToList = CBool(Request.Params("ReturnToList"))
            Catch
                bReturnToList = False
            Finally
                ViewState("__ReturnToList") = bReturnToList
            End Try

            Try
                bInsert = CBool(Request.Params("__Insert"))
            Catch
                bInsert = False
            Finally
                ViewState("__Insert") = bInsert
            End Try

            ' The key stays the request's string until SaveData applies CInt to it.
            If Not bInsert Then
                ViewState("ProductID") = Request.Params("ProductID")
            End If
            DoRefreshPage()
        Else
            bInsert = CBool(ViewState("__Insert"))
        End If

        ' A new record has nothing to print yet.
        If bInsert Then
            ' The button is picked by its position in the toolbar, not by name.
            MyToolbar.Buttons.Item(2).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The nLevel argument is ignored, and the base always gets 1. New Filters replace any earlier
    ''' ones, so only the product with the stored ProductID is fetched.
    ''' </summary>
    Protected Overrides Sub RefreshData(Optional ByVal nLevel As Integer = 0)
        If Not CBool(ViewState("__Insert")) Then
            Filters = New CXFilters
            Dim oRangeFilter As CXRangeFilter
            oRangeFilter = New CXRangeFilter
            oRangeFilter.ColumnName = "ProductID"
            oRangeFilter.Operator = ConditionOperator.Equal
            oRangeFilter.Value1 = ViewState("ProductID")
            Filters.Add(oRangeFilter)
            MyBase.RefreshData(1)
        Else
            DataSource = NewObjectData(GetType(NorthWindCX.BusinessObject.Product))
        End If
    End Sub

    Protected Overrides Sub DoDataBind()
        ' Only the first item is shown, so DataSource must hold at least one. CategoryID and
        ' SupplierID must match an item's value in their drop-downs.
        Dim oProduct As NorthWindCX.BusinessObject.Product = DirectCast(DirectCast(DataSource, IList)(0), NorthWindCX.BusinessObject.Product)
        With oProduct
            Product___ProductIDX.Text = CStr(.ProductID)
            Product___ProductNameX.Text = .ProductName
            Product___QuantityPerUnitX.Text = .QuantityPerUnit
            Product___UnitPriceX.Text = CStr(.UnitPrice)
            Product___UnitsInStockX.Text = CStr(.UnitsInStock)
            Product___UnitsOnOrderX.Text = CStr(.UnitsOnOrder)
            Product___ReorderLevelX.Text = CStr(.ReorderLevel)
            Product___CategoryIDX.SelectedValue = CStr(.CategoryID)
            Product___SupplierIDX.SelectedValue = CStr(.SupplierID)
            Product___DiscontinuedX.Checked = .Discontinued
        End With
    End Sub

    Private Sub SaveData()
        Dim oProduct As NorthWindCX.BusinessObject.Product
        If CBool(ViewState("__Insert")) Then
            oProduct = NorthWindCX.BusinessObject.Product.NewProduct()
        Else
            ' An edit loads the stored product by CInt of its key, so a key that is not a number
            ' throws here.
            oProduct = NorthWindCX.BusinessObject.Product.Load(CInt(ViewState("ProductID")), 0)
        End If

        With oProduct
            .ProductName = Product___ProductNameX.Text
            .QuantityPerUnit = Product___QuantityPerUnitX.Text
            ' CDec reads the price in the current culture. CShort throws on text outside -32768 to
            ' 32767, for example "40000", and any throw stops the save before Save runs.
            .UnitPrice = CDec(Product___UnitPriceX.Text)
            .UnitsInStock = CShort(Product___UnitsInStockX.Text)
            .UnitsOnOrder = CShort(Product___UnitsOnOrderX.Text)
            .ReorderLevel = CShort(Product___ReorderLevelX.Text)
            ' CInt throws on an empty selection, so both drop-downs need a chosen value.
            .CategoryID = CInt(Product___CategoryIDX.SelectedValue)
            .SupplierID = CInt(Product___SupplierIDX.SelectedValue)
            .Discontinued = Product___DiscontinuedX.Checked
            .Save()
            ' After the first save of a new product, the flag is cleared and the new ProductID
            ' becomes the key. Later reloads and saves then work on that product instead of adding
            ' another.
            If CBool(ViewState("__Insert")) Then
                ViewState("__Insert") = False
                ViewState("ProductID") = CStr(.ProductID)
            End If
        End With
        MyBase.RefreshAssociatedLookups(ObjectType.Name)
        ' View state gives this page's URL, and Session maps it to the stored return address.
        If DirectCast(ViewState("__ReturnToList"), Boolean) Then
            Response.Redirect(CStr(Session(ViewState("MyAbsoluteUri"))))
        Else
            DoRefreshPage()
        End If
    End Sub

    Private Sub MyToolbar_ButtonClick(ByVal sender As Object, ByVal e As VelreLor.ASPNet.WebControls.CXToolbarEventArgs) Handles MyToolbar.ButtonClick
        Select Case e.ButtonID
            Case "Save"
                SaveData()
            Case "Undo"
                ' Undo writes nothing. It leaves for the return address or reloads from the stored
                ' key.
                If DirectCast(ViewState("__ReturnToList"), Boolean) Then
                    Response.Redirect(CStr(Session(ViewState("MyAbsoluteUri"))))
                Else
                    DoRefreshPage()
                End If
            Case "Back"
                Response.Redirect(CStr(Session(ViewState("MyAbsoluteUri"))))
            Case "Print"
                ' DataSource is refilled from the stored key before ARHelper.PdfPrint gets this
                ' page and the template name.
                RefreshData(0)
                ARHelper.PdfPrint(Me, "rptProduct.rpx")
        End Select
    End Sub

End Class

''' <summary>
''' The class the page's markup names; all of its behaviour is in ProductFormBase__.
''' </summary>
Public Class ProductForm
    Inherits ProductFormBase__
End Class
