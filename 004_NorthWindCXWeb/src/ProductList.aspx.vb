Option Strict On
Option Explicit On 

Imports NorthWindCX.BusinessObject
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Resources
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>
''' Code-behind logic for the product list page: the grid and the search panel are never visible at
''' the same time, and the data, filters, layout proxy and refresh cycle come from the inherited
''' CXWebDataForm members.
''' </summary>
Public Class ProductListBase__
    Inherits VelreLor.ASPNet.WebForm.CXWebDataForm

    Protected Header As SiteHeader
    Protected WithEvents PageTool As PageTools
    Protected WithEvents dgProduct As System.Web.UI.WebControls.DataGrid
    Protected WithEvents cxsSearch As VelreLor.ASPNet.WebControls.CXSearch
    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal

#Region " Web Form Designer Generated Code "

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

#Region " Initialization Code "

    ''' <summary>
    ''' The Name of this type keys the layout lookup in Page_Load and the grid formatting in
    ''' DoFormatPage.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(NorthWindCX.BusinessObject.Product)
        End Get
    End Property

    Protected Overrides Sub DoDataBind()
        ' While searching, the grid is hidden, so binding is skipped.
        If Not SearchMode Then

            'Bind
            If Not PageTool.ShowAll Then
                dgProduct.PageSize = PageTool.PageSize
                dgProduct.AllowPaging = True
            Else
                ' ShowAll renders every row on one page, so PageSize is ignored.
                dgProduct.AllowPaging = False
            End If

            dgProduct.DataSource = DataSource
            dgProduct.DataBind()
        End If

    End Sub

    Protected Overrides Sub DoFormatPage()

        If Not SearchMode Then


            'grid
            AddHandler dgProduct.ItemCreated, AddressOf Me.GridItemCreated
            ' The edit controls that the update and delete handlers look up by ID, such as
            ' Product___ProductNameE, are expected to come from the template this formatter
            ' applies.
            CXGridFormatter.FormatGrid(dgProduct, ObjectType.Name, Me.Proxy, "Product_List__")
            ' This is the same collection type that dgProduct_SortCommand passes to
            ' ProcessSortExpression.
            ShowSorted(dgProduct, GetType(NorthWindCX.BusinessObject.Products))

            'pagetool
            PageTool.SetRecordCount(DataSource.Count)

        End If

    End Sub

    ''' <summary>
    ''' Search mode has no field of its own; the search control's Visible flag holds it.
    ''' </summary>
    Private Property SearchMode() As Boolean
        Get
            Return cxsSearch.Visible
        End Get
        Set(ByVal Value As Boolean)

            ' The active filters are copied into the search control before it is shown, so it
            ' opens with the current criteria.
            cxsSearch.Filters = Filters
            cxsSearch.Visible = Value
            cxsSearch.Searching = Value

            dgProduct.Visible = Not Value
            PageTool.IsSearchMode(Value)
        End Set
    End Property

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CXObjectLay As VelreLor.UserInterface.Layout.CXObjectLay

        ' The layout is read only on the first request; on postback, search mode is restored from
        ' the search control's Searching flag.
        If Not Page.IsPostBack Then
            CXObjectLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)

            'title
            PageTitle.Text = CXObjectLay.ColCaptionText
            Header.Caption = PageTitle.Text & GetGlobalResourceString("List")

            'icon
            If Proxy.GetLayout.GetObjectIcon(CXObjectLay) <> "" Then
                ' The header receives a whole img tag rather than a URL, e.g. icon name "box"
                ' gives <img src="../images/box.gif" />.
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(CXObjectLay) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            'searchmode
            If CXObjectLay.StartupMode = VelreLor.UserInterface.Layout.CXStartupMode.csjSearchMode Then
                SearchMode = True
            Else
                SearchMode = False

                'refresh
                DoRefreshPage()
            End If
        Else
            SearchMode = cxsSearch.Searching
        End If
    End Sub

#End Region

#Region " Grid Control Event Handlers "

    ''' <summary>
    ''' Saves the row being edited, either an existing product or a new one, then returns the grid
    ''' to display mode.
    ''' </summary>
    Private Sub dgProduct_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgProduct.UpdateCommand

        'declare hashtable
        Dim kh As Hashtable

        'placeholder variable for the list item
        Dim prd As NorthWindCX.BusinessObject.Product

        'find the object to edit in the datasource
        kh = LoadGridKeys(dgProduct)
        ' When no keys were saved by dgProduct_EditCommand, a new product is created instead of
        ' loading one.
        If kh Is Nothing Then
            prd = NorthWindCX.BusinessObject.Product.NewProduct()
        Else
            prd = NorthWindCX.BusinessObject.Product.Load(CInt(kh("ProductID")), 0)
        End If

        ' change the object with details in edit form

        Dim strCategoryID As String = CType(e.Item.FindControl("Product___CategoryIDE"), System.Web.UI.WebControls.DropDownList).SelectedValue
        If strCategoryID = "" Then
            prd.CategoryID = Nothing
        Else
            prd.CategoryID = CType(strCategoryID, Integer)
        End If
        ' The numeric conversions below throw on empty or non-numeric text before Save is reached,
        ' so a bad entry saves nothing.
        prd.Discontinued = CBool(CType(e.Item.FindControl("Product___DiscontinuedE"), System.Web.UI.WebControls.CheckBox).Checked)
        prd.ProductName = CStr(CType(e.Item.FindControl("Product___ProductNameE"), System.Web.UI.WebControls.TextBox).Text)
        prd.QuantityPerUnit = CStr(CType(e.Item.FindControl("Product___QuantityPerUnitE"), System.Web.UI.WebControls.TextBox).Text)
        prd.ReorderLevel = CShort(CType(e.Item.FindControl("Product___ReorderLevelE"), System.Web.UI.WebControls.TextBox).Text)
        Dim strSupplierID As String = CType(e.Item.FindControl("Product___SupplierIDE"), System.Web.UI.WebControls.DropDownList).SelectedValue
        If strSupplierID = "" Then
            prd.SupplierID = Nothing
        Else
            prd.SupplierID = CType(strSupplierID, Integer)
        End If
        prd.UnitPrice = CDec(CType(e.Item.FindControl("Product___UnitPriceE"), System.Web.UI.WebControls.TextBox).Text)
        prd.UnitsInStock = CShort(CType(e.Item.FindControl("Product___UnitsInStockE"), System.Web.UI.WebControls.TextBox).Text)
        prd.UnitsOnOrder = CShort(CType(e.Item.FindControl("Product___UnitsOnOrderE"), System.Web.UI.WebControls.TextBox).Text)

        ' save it (and return to display mode)
        prd.Save()

        ' Edit mode is cleared before the refresh so the row rebinds as a display row.
        dgProduct.EditItemIndex = -1

        'refresh dependent objects
        RefreshAssociatedLookups("Product")
        DoRefreshPage()

    End Sub

    ''' <summary>
    ''' The edit row index is page-relative, while the key must come from the whole list.
    ''' </summary>
    Private Sub dgProduct_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgProduct.EditCommand

        'when user clicks edit, switch to edit mode
        'remeber to save the keys
        dgProduct.EditItemIndex = e.Item.ItemIndex

        'refresh
        DoRefreshPage()

        'save key
        If PageTool.ShowAll Then
            ' With ShowAll on, the page row index equals the list index.
            SaveGridKeys(dgProduct, CType(DataSource, NorthWindCX.BusinessObject.Products)(e.Item.ItemIndex))
        Else
            ' Example: with PageSize 10, CurrentPageIndex 2 and ItemIndex 3, this reads list item
            ' 3 + 10 * 2 = 23.
            SaveGridKeys(dgProduct, CType(DataSource, NorthWindCX.BusinessObject.Products)(e.Item.ItemIndex + dgProduct.PageSize * dgProduct.CurrentPageIndex))
        End If

    End Sub

    Private Sub dgProduct_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgProduct.CancelCommand

        dgProduct.EditItemIndex = -1

        DoRefreshPage()

    End Sub

    ''' <summary>
    ''' The product ID is read from a text box in the clicked row, and the product is deleted
    ''' without loading it first.
    ''' </summary>
    Private Sub dgProduct_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgProduct.DeleteCommand

        NorthWindCX.BusinessObject.Product.Delete(CInt(CType(e.Item.FindControl("Product___ProductID___"), System.Web.UI.WebControls.TextBox).Text), 0)

        ' Any row open for edit is closed, since the list it belonged to has changed.
        dgProduct.EditItemIndex = -1
        If dgProduct.AllowPaging AndAlso dgProduct.Items.Count = 1 AndAlso dgProduct.CurrentPageIndex > 0 Then
            dgProduct.CurrentPageIndex -= 1
        End If

        ' and finally rebind grid
        DoRefreshPage()

    End Sub

    ''' <summary>
    ''' The sort expression is processed against the Products collection type, the same one
    ''' ShowSorted uses when formatting.
    ''' </summary>
    Private Sub dgProduct_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgProduct.SortCommand

        'Process Sort
        ProcessSortExpression(dgProduct, GetType(NorthWindCX.BusinessObject.Products), e.SortExpression)

        DoRefreshPage()

    End Sub

    Private Sub dgProduct_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles dgProduct.PageIndexChanged

        ' DataGrid does not move pages by itself, so the new index must be set here before
        ' rebinding.
        dgProduct.CurrentPageIndex = e.NewPageIndex
        dgProduct.EditItemIndex = -1

        DoRefreshPage()

    End Sub

    ''' <summary>
    ''' The new filters are always kept, but the list is reloaded only once the search control has
    ''' stopped searching.
    ''' </summary>
    Private Sub cxsSearch_FiltersChanged(ByVal objFilters As VelreLor.BusinessObject.Filters.CXFilters) Handles cxsSearch.FiltersChanged

        Filters = objFilters

        If Not cxsSearch.Searching Then
            ' The filtered list may have fewer pages, so the view returns to the first page.
            dgProduct.CurrentPageIndex = 0

            SearchMode = False

            DoRefreshPage()
        End If
    End Sub


#End Region

#Region " PageTool Event Handlers"

    Private Sub PageTool_PageToolChanged(ByVal sender As Object, ByVal e As PageTools.PageToolsEventArgs) Handles PageTool.PageToolChanged
        ' Dispatches the toolbar actions: search, new, show all or paged, and print.
        Select Case e.ToolAction
            Case PageTools.PageToolConstants.ptSearch
                SearchMode = True

            Case PageTools.PageToolConstants.ptNew
                ' Server.Transfer ends this page's processing; the query string opens the form in
                ' insert mode and asks it to return to the list.
                Server.Transfer("ProductForm.aspx?__insert=True&ReturnToList=True")

            Case PageTools.PageToolConstants.ptShow
                If Not PageTool.ShowAll Then
                    ' When paging is switched back on, the grid restarts at the first page, so an
                    ' index left over from the unpaged view is not reused.
                    dgProduct.CurrentPageIndex = 0
                End If
                DoRefreshPage()

            Case PageTools.PageToolConstants.ptPrint
                ' The data is refreshed before the report is printed from rptProducts.rpx.
                RefreshData(0)
                ARHelper.PdfPrint(Me, "rptProducts.rpx")

        End Select
    End Sub

#End Region

End Class

''' <summary>
''' Adds no members; all behavior comes from ProductListBase__.
''' </summary>
Public Class ProductList
    Inherits ProductListBase__

End Class
