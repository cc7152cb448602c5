Imports VelreLor.ASPNet
Imports VelreLor.ASPNet.WebForm
Imports VelreLor.ASPNet.WebControls
Imports VelreLor.Runtime
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject.BaseClasses
Imports VelreLor.UserInterface
Imports VelreLor.UserInterface.Layout
Imports NorthWindCX.BusinessObject
Imports CSLA

''' <summary>
''' Lists OrderDetail records in a DataGrid that alternates with a search panel, with in-place
''' editing, deleting, sorting, paging, adding through a separate form, and PDF printing. The first
''' view comes from the layout settings read in Page_Load. After that, every command adjusts grid
''' state and calls DoRefreshPage, while the DoDataBind and DoFormatPage overrides bind and format
''' the grid. The shared SearchMode switch is stored as the search control's visibility, and both
''' overrides skip their work while it is true. An edit spans two postbacks: EditCommand saves the
''' selected row's keys, and UpdateCommand reads them back to load and save that record.
''' </summary>
Public Class OrderDetailListBase__
    Inherits VelreLor.ASPNet.DotNetNuke.CXWebDataForm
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

    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal

    ''' <summary>
    ''' PageTool supplies ShowAll and PageSize for binding, receives the record count, and raises
    ''' the search, new, show and print actions handled at the end.
    ''' </summary>
    Protected WithEvents PageTool As NorthWindCXWeb.PageTools
    Protected WithEvents cxsSearch As VelreLor.ASPNet.WebControls.CXSearch
    Protected WithEvents Header As NorthWindCXWeb.SiteHeader

    ''' <summary>
    ''' SearchMode keeps this grid's visibility opposite to the search panel's.
    ''' </summary>
    Protected WithEvents dgOrderDetail As System.Web.UI.WebControls.DataGrid


#Region "****Layout Related changes MODIFY IT AS PER YOUR NEED ****"

    ''' <summary>
    ''' The Name of this type selects both the layout entry used in Page_Load and the columns
    ''' formatted in DoFormatPage.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type

        Get
            Return GetType(OrderDetail)

        End Get

    End Property

    ''' <summary>
    ''' When ShowAll is on, paging is switched off and all rows are bound at once; otherwise
    ''' PageTool's page size applies. In search mode the hidden grid is not bound.
    ''' </summary>
    Protected Overrides Sub DoDataBind()
        If Not SearchMode Then
            If Not PageTool.ShowAll Then
                dgOrderDetail.PageSize = PageTool.PageSize
                dgOrderDetail.AllowPaging = True
            Else
                dgOrderDetail.AllowPaging = False
            End If
            dgOrderDetail.DataSource = DataSource
            dgOrderDetail.DataBind()
        End If
    End Sub

    Protected Overrides Sub DoFormatPage()
        If Not SearchMode Then
            AddHandler dgOrderDetail.ItemCreated, AddressOf GridItemCreated
            CXGridFormatter.FormatGrid(dgOrderDetail, ObjectType.Name, Proxy, Me.Module.Name)
            ShowSorted(dgOrderDetail, GetType(OrderDetails))
            ' PageTool is given the full list count from DataSource, not the number of rows on the
            ' shown page.
            PageTool.SetRecordCount(DataSource.Count)
        End If
    End Sub

    ''' <summary>
    ''' The getter reads back cxsSearch.Visible. The setter passes the current Filters to the search
    ''' control first, so it shows them, then sets the panel and grid to opposite visibility and
    ''' informs PageTool.
    ''' </summary>
    Private Property SearchMode() As Boolean
        Get
            Return cxsSearch.Visible
        End Get
        Set(ByVal Search As Boolean)
            cxsSearch.Filters = Filters
            cxsSearch.Visible = Search
            cxsSearch.Searching = Search
            dgOrderDetail.Visible = Not Search
            PageTool.IsSearchMode(Search)
        End Set
    End Property

#End Region


    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objObjectLay As CXObjectLay

        ' Only the first request reads the layout to set the caption, the icon and the starting
        ' view.
        If Not Me.Page.IsPostBack Then
            objObjectLay = Me.Proxy.GetLayout.CXObjectLays(Me.ObjectType.Name)
            PageTitle.Text = objObjectLay.ColCaptionText

            Header.Caption = PageTitle.Text & CXWebFormBase.GetGlobalResourceString("List")
            If Me.Proxy.GetLayout.GetObjectIcon(objObjectLay) <> "" Then
                Header.ImageURL = _
                    "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(objObjectLay) & ".gif" & """ />"
            Else
                Header.ImageURL = ""
            End If

            ' Search startup leaves the grid unbound until a search finishes; otherwise the grid
            ' is loaded right away.
            If objObjectLay.StartupMode = CXStartupMode.CXStartupSearch Then
                SearchMode = True
            Else
                SearchMode = False
                DoRefreshPage()

            End If
        Else
            ' On postback, the Searching flag decides the mode again and resets which of the grid
            ' and the panel are shown.
            SearchMode = cxsSearch.Searching
        End If

    End Sub

    Private Sub dgOrderDetail_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetail.UpdateCommand
        'do refresh
        Dim objOrderDetail As OrderDetail
        Dim loadKeys As Hashtable

        ' These are the keys stored when the row entered edit mode; with no keys, a new
        ' OrderDetail is made.
        loadKeys = LoadGridKeys(dgOrderDetail)

        If loadKeys Is Nothing Then
            'Create New One
            objOrderDetail = OrderDetail.NewOrderDetail()
        Else
            'Load One
            objOrderDetail = OrderDetail.Load(CInt(loadKeys("ProductID")), CInt(loadKeys("OrderID")), 0)
        End If
        If True Then
            ' Each converter throws on text it cannot parse, and CShort also throws for a quantity
            ' outside the Short range, so Save is reached only when every field converts.
            objOrderDetail.Discount = _
                CSng(CType(e.Item.FindControl("OrderDetail___DiscountE"), TextBox).Text)
        End If
        If True Then
            objOrderDetail.OrderID = CInt(CType(e.Item.FindControl("OrderDetail___OrderIDE"), TextBox).Text)
        End If
        If True Then
            ' ProductID is taken from a drop-down list's SelectedValue, unlike the other fields,
            ' which come from TextBoxes.
            objOrderDetail.ProductID = _
                CInt(CType(e.Item.FindControl("OrderDetail___ProductIDE"), DropDownList).SelectedValue)
        End If
        If True Then
            objOrderDetail.Quantity = _
                CShort(CType(e.Item.FindControl("OrderDetail___QuantityE"), TextBox).Text)
        End If
        If True Then
            objOrderDetail.UnitPrice = _
                CDec(CType(e.Item.FindControl("OrderDetail___UnitPriceE"), TextBox).Text)
        End If
        ' An exception from Save skips the reset below, so the grid keeps its edit index.
        objOrderDetail.Save()
        dgOrderDetail.EditItemIndex = -1
        RefreshAssociatedLookups("OrderDetail")
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetail_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetail.EditCommand
        dgOrderDetail.EditItemIndex = e.Item.ItemIndex
        ' The refresh comes before the key lookup so that the lookup reads DataSource after it has
        ' been reloaded.
        DoRefreshPage()
        If PageTool.ShowAll Then
            Me.SaveGridKeys(dgOrderDetail, CType(DataSource, OrderDetails)(e.Item.ItemIndex))
        Else
            ' When the grid is paged, ItemIndex counts only within the page, so the page offset is
            ' added: PageSize 20, CurrentPageIndex 1 and ItemIndex 4 select item 24.
            Me.SaveGridKeys(dgOrderDetail, CType(DataSource, OrderDetails)(e.Item.ItemIndex + (dgOrderDetail.PageSize * dgOrderDetail.CurrentPageIndex)))
        End If
    End Sub

    Private Sub dgOrderDetail_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetail.CancelCommand
        dgOrderDetail.EditItemIndex = -1
        DoRefreshPage()

    End Sub

    Private Sub dgOrderDetail_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetail.DeleteCommand
        ' ProductID and OrderID are read from the row's TextBoxes and passed in the same order
        ' that Load takes them.
        OrderDetail.Delete(CInt(CType(e.Item.FindControl("OrderDetail___ProductID___"), TextBox).Text), CInt(CType(e.Item.FindControl("OrderDetail___OrderID___"), TextBox).Text), 0)
        dgOrderDetail.EditItemIndex = -1
        If dgOrderDetail.AllowPaging AndAlso dgOrderDetail.Items.Count = 1 AndAlso dgOrderDetail.CurrentPageIndex > 0 Then
            dgOrderDetail.CurrentPageIndex -= 1
        End If
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetail_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgOrderDetail.SortCommand
        ProcessSortExpression(dgOrderDetail, GetType(OrderDetails), e.SortExpression)
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetail_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles dgOrderDetail.PageIndexChanged
        ' Setting the index is enough; the refresh binds the rows of that page.
        dgOrderDetail.CurrentPageIndex = e.NewPageIndex
        dgOrderDetail.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub cxsSearch_FiltersChanged(ByVal objFilters As VelreLor.BusinessObject.Filters.CXFilters) Handles cxsSearch.FiltersChanged
        Filters = objFilters
        ' New filters are always stored, but the grid is shown again only after searching ends,
        ' starting from page 0 because the filtered list can be shorter.
        If Not cxsSearch.Searching Then
            dgOrderDetail.CurrentPageIndex = 0
            SearchMode = False
            DoRefreshPage()
        End If
    End Sub

    Private Sub PageTool_PageToolChanged(ByVal sender As Object, ByVal e As NorthWindCXWeb.PageTools.PageToolsEventArgs) Handles PageTool.PageToolChanged
        Select Case e.ToolAction
            Case PageTools.PageToolConstants.ptSearch

                SearchMode = True

            Case PageTools.PageToolConstants.ptNew

                ' Response.Redirect sends the browser to the OrderDetail form in insert mode, a
                ' request of the site's own (not the portal's), and ends this request.
                Response.Redirect("OrderDetailForm.aspx?__insert=True&ReturnToList=True")

            Case PageTools.PageToolConstants.ptShow

                ' Page 0 is used when paging resumes because the old index may lie past the last
                ' page.
                If Not PageTool.ShowAll Then dgOrderDetail.CurrentPageIndex = 0
                DoRefreshPage()

            Case PageTools.PageToolConstants.ptPrint
                ' The data is reloaded first so that the report rptOrderDetails.rpx prints the
                ' current rows as a PDF.
                RefreshData(0)
                ARHelper.PdfPrint(Me, "rptOrderDetails.rpx")

        End Select
    End Sub

End Class
''' <summary>
''' Adds no members, so all behavior comes from OrderDetailListBase__.
''' </summary>
Public Class OrderDetailList
    Inherits OrderDetailListBase__
End Class
