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
''' Lists OrderDetailColor records in a DataGrid and switches between that grid and a search panel.
''' The page also supports in-place editing, deleting, sorting, paging, adding a record through a
''' separate form, and printing a PDF. Page_Load picks the first view from the layout settings. Each
''' grid or tool command changes grid state (edit index, page, sort or filters) and then calls the
''' base form's DoRefreshPage, while the DoDataBind and DoFormatPage overrides supply the binding
''' and formatting. SearchMode is the one switch every handler shares: its value is held by the
''' search control's visibility, and both overrides do nothing while it is true.
''' </summary>
Public Class OrderDetailColorListBase__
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

    ''' <summary>
    ''' Its Visible flag is always the opposite of the search panel's, because the SearchMode setter
    ''' sets both together.
    ''' </summary>
    Protected WithEvents dgOrderDetailColor As System.Web.UI.WebControls.DataGrid

    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal
    ''' <summary>
    ''' SearchMode reads this control's Visible flag back, and on postback Page_Load restores the
    ''' mode from its Searching flag.
    ''' </summary>
    Protected WithEvents cxsSearch As VelreLor.ASPNet.WebControls.CXSearch
    Protected WithEvents Header As NorthWindCXWeb.SiteHeader
    Protected WithEvents PageTool As NorthWindCXWeb.PageTools


#Region "****Layout Related changes MODIFY IT AS PER YOUR NEED ****"

    ''' <summary>
    ''' The Name of this type keys the layout lookup in Page_Load and the column formatting in
    ''' DoFormatPage.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type

        Get
            Return GetType(OrderDetailColor)

        End Get

    End Property

    ''' <summary>
    ''' With ShowAll off, the page size comes from PageTool and paging is on; with ShowAll on, every
    ''' row of DataSource is bound on one page. Nothing is bound in search mode because the grid is
    ''' hidden.
    ''' </summary>
    Protected Overrides Sub DoDataBind()
        If Not SearchMode Then
            If Not PageTool.ShowAll Then
                dgOrderDetailColor.PageSize = PageTool.PageSize
                dgOrderDetailColor.AllowPaging = True
            Else
                dgOrderDetailColor.AllowPaging = False
            End If
            dgOrderDetailColor.DataSource = DataSource
            dgOrderDetailColor.DataBind()
        End If
    End Sub

    Protected Overrides Sub DoFormatPage()
        If Not SearchMode Then
            AddHandler dgOrderDetailColor.ItemCreated, AddressOf GridItemCreated
            CXGridFormatter.FormatGrid(dgOrderDetailColor, ObjectType.Name, Proxy, Me.Module.Name)
            ShowSorted(dgOrderDetailColor, GetType(OrderDetailColors))
            ' The count given to PageTool is DataSource.Count, the whole list, not just the rows
            ' on the current page.
            PageTool.SetRecordCount(DataSource.Count)
        End If
    End Sub

    ''' <summary>
    ''' The getter trusts cxsSearch.Visible, so the mode is whatever the search control shows. The
    ''' setter first hands the current Filters to the search control so it opens with them, then
    ''' sets the panel and grid to opposite visibility and tells PageTool.
    ''' </summary>
    Private Property SearchMode() As Boolean
        Get
            Return cxsSearch.Visible
        End Get
        Set(ByVal Search As Boolean)
            cxsSearch.Filters = Filters
            cxsSearch.Visible = Search
            cxsSearch.Searching = Search
            dgOrderDetailColor.Visible = Not Search
            PageTool.IsSearchMode(Search)
        End Set
    End Property

#End Region


    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objObjectLay As CXObjectLay

        ' Caption, icon and startup view are set only on the first request.
        If Not Me.Page.IsPostBack Then
            objObjectLay = Me.Proxy.GetLayout.CXObjectLays(Me.ObjectType.Name)
            PageTitle.Text = objObjectLay.ColCaptionText

            Header.Caption = PageTitle.Text & CXWebFormBase.GetGlobalResourceString("List")
            ' An empty icon name leaves the header without an image; otherwise the icon becomes an
            ' img tag for a .gif file under ../images.
            If Me.Proxy.GetLayout.GetObjectIcon(objObjectLay) <> "" Then
                Header.ImageURL = _
                    "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(objObjectLay) & ".gif" & """ />"
            Else
                Header.ImageURL = ""
            End If

            ' Search startup shows only the search panel and loads no data; any other startup mode
            ' loads the grid at once.
            If objObjectLay.StartupMode = CXStartupMode.CXStartupSearch Then
                SearchMode = True
            Else
                SearchMode = False
                DoRefreshPage()

            End If
        Else
            ' On postback the mode is rebuilt from the Searching flag, which also puts the grid's
            ' visibility back in step.
            SearchMode = cxsSearch.Searching
        End If

    End Sub

    Private Sub dgOrderDetailColor_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailColor.UpdateCommand
        'do refresh
        Dim objOrderDetailColor As OrderDetailColor
        Dim loadKeys As Hashtable

        ' Keys saved by the EditCommand handler are read back here; when none come back, a new
        ' object is created instead of loading one.
        loadKeys = LoadGridKeys(dgOrderDetailColor)

        If loadKeys Is Nothing Then
            'Create New One
            objOrderDetailColor = OrderDetailColor.NewOrderDetailColor()
        Else
            'Load One
            objOrderDetailColor = OrderDetailColor.Load(CInt(loadKeys("LineID")), CInt(loadKeys("ProductID")), CInt(loadKeys("OrderID")), 0)
        End If
        If True Then
            ' Values are read from the edit row's controls by ID; an empty or non-numeric TextBox
            ' makes CInt throw before Save is reached.
            objOrderDetailColor.Color = _
                CType(e.Item.FindControl("OrderDetailColor___ColorE"), DropDownList).SelectedValue
        End If
        If True Then
            objOrderDetailColor.OrderID = CInt(CType(e.Item.FindControl("OrderDetailColor___OrderIDE"), TextBox).Text)
        End If
        If True Then
            objOrderDetailColor.ProductID = CInt(CType(e.Item.FindControl("OrderDetailColor___ProductIDE"), TextBox).Text)
        End If
        If True Then
            objOrderDetailColor.Qty = CInt(CType(e.Item.FindControl("OrderDetailColor___QtyE"), TextBox).Text)
        End If
        ' If Save throws, the lines below are not reached and the grid keeps its edit index.
        objOrderDetailColor.Save()
        dgOrderDetailColor.EditItemIndex = -1
        RefreshAssociatedLookups("OrderDetailColor")
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetailColor_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailColor.EditCommand
        ' DoRefreshPage runs before the key lookup, so the index below is taken from DataSource as
        ' just refreshed.
        dgOrderDetailColor.EditItemIndex = e.Item.ItemIndex
        DoRefreshPage()
        If PageTool.ShowAll Then
            ' With ShowAll the grid has one page, so ItemIndex is already the list index. When the
            ' grid is paged, the page offset is added: with PageSize 10, CurrentPageIndex 2 and
            ' ItemIndex 3, item 23 is used.
            Me.SaveGridKeys(dgOrderDetailColor, CType(DataSource, OrderDetailColors)(e.Item.ItemIndex))
        Else
            Me.SaveGridKeys(dgOrderDetailColor, CType(DataSource, OrderDetailColors)(e.Item.ItemIndex + (dgOrderDetailColor.PageSize * dgOrderDetailColor.CurrentPageIndex)))
        End If
    End Sub

    Private Sub dgOrderDetailColor_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailColor.CancelCommand
        dgOrderDetailColor.EditItemIndex = -1
        DoRefreshPage()

    End Sub

    Private Sub dgOrderDetailColor_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailColor.DeleteCommand
        ' Keys come from per-row TextBoxes in LineID, ProductID, OrderID order, the same order
        ' that Load takes them in.
        OrderDetailColor.Delete(CInt(CType(e.Item.FindControl("OrderDetailColor___LineID___"), TextBox).Text), CInt(CType(e.Item.FindControl("OrderDetailColor___ProductID___"), TextBox).Text), CInt(CType(e.Item.FindControl("OrderDetailColor___OrderID___"), TextBox).Text), 0)
        dgOrderDetailColor.EditItemIndex = -1
        If dgOrderDetailColor.AllowPaging AndAlso dgOrderDetailColor.Items.Count = 1 AndAlso dgOrderDetailColor.CurrentPageIndex > 0 Then
            dgOrderDetailColor.CurrentPageIndex -= 1
        End If
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetailColor_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgOrderDetailColor.SortCommand
        ProcessSortExpression(dgOrderDetailColor, GetType(OrderDetailColors), e.SortExpression)
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetailColor_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles dgOrderDetailColor.PageIndexChanged
        ' Only the index changes here; the rows for the new page are bound by the refresh.
        dgOrderDetailColor.CurrentPageIndex = e.NewPageIndex
        dgOrderDetailColor.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub cxsSearch_FiltersChanged(ByVal objFilters As VelreLor.BusinessObject.Filters.CXFilters) Handles cxsSearch.FiltersChanged
        Filters = objFilters
        ' Filters are kept on every change, but the grid is rebuilt only once the search control
        ' is no longer searching. It returns to page 0 because the filtered list may have fewer
        ' pages than the old index.
        If Not cxsSearch.Searching Then
            dgOrderDetailColor.CurrentPageIndex = 0
            SearchMode = False
            DoRefreshPage()
        End If
    End Sub

    Private Sub PageTool_PageToolChanged(ByVal sender As Object, ByVal e As NorthWindCXWeb.PageTools.PageToolsEventArgs) Handles PageTool.PageToolChanged
        Select Case e.ToolAction
            Case PageTools.PageToolConstants.ptSearch

                SearchMode = True

            Case PageTools.PageToolConstants.ptNew

                ' Response.Redirect sends the browser to the form page with the insert and return
                ' flags, a request of the site's own (not the portal's), and ends this request, so
                ' nothing after it runs.
                Response.Redirect("OrderDetailColorForm.aspx?__insert=True&ReturnToList=True")

            Case PageTools.PageToolConstants.ptShow

                ' Turning paging back on restarts at page 0, since the old index may be past the
                ' end; with ShowAll the index is not used.
                If Not PageTool.ShowAll Then dgOrderDetailColor.CurrentPageIndex = 0
                DoRefreshPage()

            Case PageTools.PageToolConstants.ptPrint
                ' The data is reloaded before printing so that the PDF report is built from the
                ' current list.
                RefreshData(0)
                ARHelper.PdfPrint(Me, "rptOrderDetailColors.rpx")

        End Select
    End Sub

End Class
''' <summary>
''' Adds no members, so all behavior comes from OrderDetailListBase__'s sibling
''' OrderDetailColorListBase__.
''' </summary>
Public Class OrderDetailColorList
    Inherits OrderDetailColorListBase__
End Class
