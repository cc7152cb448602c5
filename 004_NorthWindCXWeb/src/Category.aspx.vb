Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.UserInterface.Layout
Imports VelreLor.ASPNet.WebForm

Imports VelreLor.ASPNet.WebControls
Imports NorthWindCX.BusinessObject
Imports System.Web.UI.WebControls
Partial Public Class CategoryFormBase__
    Inherits CXWebDataForm

    Public Sub New()
    End Sub

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub


    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region
    ''' <summary>
    ''' Shows the key only; SaveData never reads it back and takes the key from ViewState instead.
    ''' </summary>
    Protected WithEvents Category___CategoryIDX As TextBox
    Protected WithEvents Category___DescriptionX As TextBox
    Protected WithEvents Category___CategoryNameX As TextBox
    Protected WithEvents Category___Picture_X As TextBox
    Protected WithEvents dgProduct As DataGrid 'Associated Products
    Protected WithEvents PageTitle As Literal
    Protected Header As SiteHeader
    Protected WithEvents MyToolbar As CXToolbar
    ''' <summary>
    ''' When this tab control is hidden in insert mode, DoFormatPage returns before any grid
    ''' formatting.
    ''' </summary>
    Protected WithEvents tabGrid As CXTabControl
    ''' <summary>
    ''' Used as the key for the layout lookup in Page_Load and for RefreshAssociatedLookups after a
    ''' save.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(NorthWindCX.BusinessObject.Category)
        End Get
    End Property
    ''' <summary>
    ''' All setup runs on the first request only; on postbacks only the insert flag is recovered
    ''' from ViewState.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim bInsert As Boolean
        Dim bReturnToList As Boolean
        If Page.IsPostBack = False Then

            'Language Properties for Toolbar
            MyToolbar.Buttons("Save").Text = GetGlobalResourceString("Save")
            MyToolbar.Buttons("Undo").Text = GetGlobalResourceString("Undo")
            MyToolbar.Buttons("Print").Text = GetGlobalResourceString("Print")
            MyToolbar.Buttons("Back").Text = GetGlobalResourceString("BackToList")

            ' This URL, including its query string, is the session key that Back, Undo and Save
            ' use later to find the return address.
            ViewState("MyAbsoluteUri") = Request.Url.AbsoluteUri

            ' The return address is recorded once per session for each exact URL, so later reloads
            ' of the same URL keep the first one.
            If Session(Me.Request.Url.AbsoluteUri) Is Nothing Then
                Dim returnURL As String = String.Empty
                ' The referrer is used only when its host matches this request's host, compared
                ' case-insensitively.
                If Not Request.UrlReferrer Is Nothing AndAlso String.Compare(Request.UrlReferrer.Host, Request.Url.Host, True) = 0 Then returnURL = Request.UrlReferrer.AbsoluteUri
                If (returnURL = String.Empty) Then
                    returnURL = Me.ResolveUrl("Category.aspx")
                End If
                Session(Me.Request.Url.AbsoluteUri) = returnURL
            End If
            'Load Object information
            Dim app As IApplicationManager = Me.Proxy
            Dim objectLay As CXObjectLay = Me.Proxy.GetLayout.CXObjectLays(ObjectType.Name)

            PageTitle.Text = objectLay.CaptionText
            Header.Caption = CType(PageTitle.Text & GetGlobalResourceString("Form"), String)

            If Me.Proxy.GetLayout.GetObjectIcon(objectLay) <> "" Then
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(objectLay) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            ' A missing parameter converts to False; text that cannot convert to Boolean throws
            ' and lands in Catch. The Finally block stores the flag in ViewState on both paths.
            Try
                bReturnToList = Me.Request.Params("ReturnToList")
            Catch
                bReturnToList = False
            Finally
                Me.ViewState("__ReturnToList") = bReturnToList
            End Try

            Try
                bInsert = Me.Request.Params("__Insert")
            Catch
                bInsert = False
            Finally
                Me.ViewState("__Insert") = bInsert
            End Try

            ' A new category has no products, so the grid and its tab are hidden. Otherwise the
            ' query-string CategoryID is kept in ViewState for RefreshData, SaveData and the grid
            ' update.
            If bInsert Then
                Me.dgProduct.Visible = False
                Me.tabGrid.Visible = False
            Else
                Me.ViewState("CategoryID") = Me.Request.Params("CategoryID")
            End If

            DoRefreshPage()

        Else
            bInsert = CBool(Me.ViewState("__Insert"))
        End If

        ' Runs on both first loads and postbacks, so in insert mode the third toolbar button,
        ' counted by position, stays hidden.
        If bInsert Then
            MyToolbar.Buttons.Item(2).Visible = False
        End If
    End Sub
    ''' <summary>
    ''' In edit mode, loads the single category matching the stored CategoryID and sorts its
    ''' products. In insert mode, a blank Category from NewObjectData becomes the data source.
    ''' </summary>
    Protected Overrides Sub RefreshData(Optional ByVal nLevel As Integer = 0)

        If CBool(Me.ViewState("__Insert")) = False Then
            ' A fresh filter set on each call keeps CategoryID conditions from piling up across
            ' refreshes.
            Me.Filters = New CXFilters
            'Static filters handlers
            Dim oFilter As New VelreLor.BusinessObject.Filters.CXRangeFilter
            oFilter.ColumnName = "CategoryID"
            oFilter.Operator = ConditionOperator.Equal
            oFilter.Value1 = Me.ViewState("CategoryID")
            Filters.Add(oFilter)
            MyBase.RefreshData(1)
            ' Expects the filtered load to have returned at least one category.
            SortCol(CType(DataSource(0), NorthWindCX.BusinessObject.Category).Products)
        Else
            Me.DataSource = NewObjectData(GetType(NorthWindCX.BusinessObject.Category))
        End If

    End Sub

    ''' <summary>
    ''' Copies the first data-source item into the text boxes and binds the product grid to that
    ''' item's Products collection.
    ''' </summary>
    Protected Overrides Sub DoDataBind()
        Dim _Category As NorthWindCX.BusinessObject.Category
        _Category = DataSource(0)
        Category___CategoryIDX.Text = _Category.CategoryID
        Category___DescriptionX.Text = _Category.Description
        Category___CategoryNameX.Text = _Category.CategoryName
        Category___Picture_X.Text = _Category.Picture_
        ' With paging off, every product of the category is shown on one page.
        dgProduct.AllowPaging = False 'turn off server side pagination
        dgProduct.DataSource = _Category.Products
        dgProduct.DataBind()
    End Sub

    Protected Overrides Sub DoFormatPage()
        'Without any query string parameter there is no category to show,
        'so go back to the category list

        If Me.Request.QueryString.Count = 0 Then
            Me.Server.Transfer("Category.aspx")
            Exit Sub
        End If

        If Not tabGrid.Visible Then Exit Sub
        ' Tab 0 shows the product grid; any other tab hides it.
        Select Case tabGrid.SelectedIndex
            Case 0
                dgProduct.Visible = True
            Case Else
                dgProduct.Visible = False
        End Select
        AddHandler dgProduct.ItemCreated, AddressOf GridItemCreated

        ' Applies the "Product_Category" layout to the product grid.
        CXGridFormatter.FormatGrid(dgProduct, "Product", Proxy, "Product_Category")

        ' Shows the sort state that dgProduct_SortCommand stored through ProcessSortExpression.
        ShowSorted(dgProduct, GetType(NorthWindCX.BusinessObject.Products))

    End Sub
    ''' <summary>
    ''' Creates a new category in insert mode. Otherwise it reloads the stored category from the
    ''' data store, so only the three editable fields come from the form.
    ''' </summary>
    Private Sub SaveData()
        Dim bInsert As Boolean
        Dim entitySave As NorthWindCX.BusinessObject.Category
        bInsert = CBool(Me.ViewState("__Insert"))

        If bInsert Then
            entitySave = NorthWindCX.BusinessObject.Category.NewCategory
        Else
            entitySave = NorthWindCX.BusinessObject.Category.Load(CType(Me.ViewState("CategoryID"), Integer), 0)
        End If
        entitySave.Description = Category___DescriptionX.Text
        entitySave.CategoryName = Category___CategoryNameX.Text
        entitySave.Picture_ = Category___Picture_X.Text
        entitySave.Save()
        If bInsert Then
            Me.ViewState("__Insert") = False
            Me.ViewState("CategoryID") = CStr(entitySave.CategoryID)
        End If
        ' Refreshes lookups that list categories, so other lists see the changed name.
        Me.RefreshAssociatedLookups(ObjectType.Name)
        If DirectCast(Me.ViewState("__ReturnToList"), Boolean) Then
            ' Returns to the address stored in Page_Load under this page's URL.
            Response.Redirect(Session(ViewState("MyAbsoluteUri")))
        Else
            DoRefreshPage()
        End If
    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by the button IDs that Page_Load labelled.
    ''' </summary>
    Private Sub MyToolbar_ButtonClick(ByVal sender As Object, ByVal e As CXToolbarEventArgs) Handles MyToolbar.ButtonClick
        Select Case e.ButtonID
            Case "Save"
                SaveData()
            Case "Undo"
                ' Undo drops unsaved edits, either by leaving the page or by reloading the
                ' category from the store.
                If DirectCast(Me.ViewState("__ReturnToList"), Boolean) Then
                    Response.Redirect(Session(ViewState("MyAbsoluteUri")))
                Else
                    DoRefreshPage()
                End If

            Case "Back"
                Response.Redirect(Session(ViewState("MyAbsoluteUri")))
            Case "Print"
                ' Reloads the data before the PDF is produced from rptCategory.rpx.
                RefreshData()
                ARHelper.PdfPrint(Me, "rptCategory.rpx")
        End Select
    End Sub

    ''' <summary>
    ''' With no stored grid keys, a new product is created; otherwise the product is loaded by its
    ''' ProductID. Values are read from the edit template's controls by ID, and text assigned to
    ''' numeric properties is converted implicitly, so non-numeric input throws before Save.
    ''' </summary>
    Private Sub dgProduct_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgProduct.UpdateCommand
        Dim _Product As NorthWindCX.BusinessObject.Product
        Dim keysHashTable As Hashtable
        keysHashTable = Me.LoadGridKeys(Me.dgProduct)
        If keysHashTable Is Nothing Then
            _Product = NorthWindCX.BusinessObject.Product.NewProduct
        Else
            _Product = NorthWindCX.BusinessObject.Product.Load(CType(keysHashTable("ProductID"), Integer), 0)
        End If
        ' Forces the product into the current category so that it stays in this grid.
        _Product.CategoryID = CType(ViewState("CategoryID"), Integer)

        _Product.Discontinued = DirectCast(e.Item.FindControl("Product___DiscontinuedE"), CheckBox).Checked

        _Product.ProductName = DirectCast(e.Item.FindControl("Product___ProductNameE"), TextBox).Text

        _Product.QuantityPerUnit = DirectCast(e.Item.FindControl("Product___QuantityPerUnitE"), TextBox).Text

        _Product.ReorderLevel = DirectCast(e.Item.FindControl("Product___ReorderLevelE"), TextBox).Text

        _Product.SupplierID = DirectCast(e.Item.FindControl("Product___SupplierIDE"), DropDownList).SelectedValue

        _Product.UnitPrice = DirectCast(e.Item.FindControl("Product___UnitPriceE"), TextBox).Text

        _Product.UnitsInStock = DirectCast(e.Item.FindControl("Product___UnitsInStockE"), TextBox).Text

        _Product.UnitsOnOrder = DirectCast(e.Item.FindControl("Product___UnitsOnOrderE"), TextBox).Text

        _Product.Save()

        ' Leaves edit mode before the grid is rebuilt.
        dgProduct.EditItemIndex = -1
        Me.RefreshAssociatedLookups("Product")
        Me.DoRefreshPage()
    End Sub
    Private Sub dgProduct_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgProduct.EditCommand
        dgProduct.EditItemIndex = e.Item.ItemIndex
        DoRefreshPage()
        SaveGridKeys(dgProduct, CType(CType(DataSource, NorthWindCX.BusinessObject.Categories)(0).Products(e.Item.ItemIndex), CSLA.BusinessBase))
    End Sub

    ''' <summary>
    ''' Leaves edit mode without saving anything and rebinds from stored data.
    ''' </summary>
    Private Sub dgProduct_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgProduct.CancelCommand
        dgProduct.EditItemIndex = -1
        Me.DoRefreshPage()
    End Sub

    Private Sub dgProduct_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgProduct.DeleteCommand
        ' The key comes from the row's Product___ProductID___ text box; text that is not an
        ' integer throws before the delete.
        NorthWindCX.BusinessObject.Product.Delete(CType(DirectCast(e.Item.FindControl("Product___ProductID___"), TextBox).Text, Integer), 0)
        dgProduct.EditItemIndex = -1
        DoRefreshPage()
    End Sub
    Private Sub dgProduct_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgProduct.SortCommand

        ' Stores the new sort expression; RefreshData's SortCol and DoFormatPage's ShowSorted then
        ' apply it.
        ProcessSortExpression(dgProduct, GetType(NorthWindCX.BusinessObject.Products), e.SortExpression)
        DoRefreshPage()

    End Sub
    ''' <summary>
    ''' Rebuilds the page so that DoFormatPage shows or hides the grid for the new tab.
    ''' </summary>
    Private Sub tabGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabGrid.SelectedIndexChanged
        DoRefreshPage()
    End Sub

End Class
''' <summary>
''' Adds nothing; all behaviour lives in CategoryFormBase__.
''' </summary>
Public Class CategoryForm : Inherits CategoryFormBase__
End Class
