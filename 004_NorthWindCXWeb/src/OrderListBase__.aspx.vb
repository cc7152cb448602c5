Option Explicit On 

Imports System.Web.UI.WebControls
Imports CSLA
Imports NorthWindCX.BusinessObject
Imports VelreLor.ASPNet
Imports VelreLor.ASPNet.WebForm
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.ASPNet.WebControls
Imports VelreLor.UserInterface.Layout

Partial Public Class OrderListBase__
    Inherits CXWebDataForm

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
    ''' Supplies the Order type, whose Name is the key used to fetch the layout in Page_Load and to
    ''' format the grid in DoFormatPage.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As Type
        Get
            Return GetType(Order)
        End Get
    End Property

    ''' <summary>
    ''' Binding is skipped in search mode because the grid is hidden then. With ShowAll, paging is
    ''' turned off so every row renders on one page; otherwise the page size comes from PageTool.
    ''' </summary>
    Protected Overrides Sub DoDataBind()
        If Not SearchMode Then
            If Not PageTool.ShowAll Then
                dgOrder.PageSize = PageTool.PageSize
                dgOrder.AllowPaging = True

            Else
                dgOrder.AllowPaging = False

            End If
            dgOrder.DataSource = DataSource
            dgOrder.DataBind()
        End If

    End Sub

    ''' <summary>
    ''' Formatting happens only when the grid is visible, and the ItemCreated handler is attached
    ''' here. The record count comes from the full DataSource, not from the rows on the current
    ''' page.
    ''' </summary>
    Protected Overrides Sub DoFormatPage()
        If Not SearchMode Then
            AddHandler dgOrder.ItemCreated, AddressOf GridItemCreated

            CXGridFormatter.FormatGrid(dgOrder, ObjectType.Name, Proxy, "Order_List__")
            ShowSorted(dgOrder, GetType(Orders))

            PageTool.SetRecordCount(DataSource.Count)
        End If
    End Sub

#Region " Code from Original dialog  "

    ''' <summary>
    ''' The mode is stored only as the search control's visibility. The setter hands the current
    ''' Filters to the search control before showing it, and hides the grid whenever the search
    ''' control is shown.
    ''' </summary>
    Private Property SearchMode() As Boolean
        Get
            Return cxsSearch.Visible
        End Get
        Set(ByVal Value As Boolean)
            cxsSearch.Filters = Filters
            cxsSearch.Visible = Value
            cxsSearch.Searching = Value

            dgOrder.Visible = Not Value
            PageTool.IsSearchMode(Value)
        End Set
    End Property

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On the first request, the title, header and starting mode come from the Order layout.
        If Not Page.IsPostBack Then
            Dim objLay As CXObjectLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)

            PageTitle.Text = objLay.ColCaptionText
            Header.Caption = PageTitle.Text & CXWebFormBase.GetGlobalResourceString("List")

            If Proxy.GetLayout.GetObjectIcon(objLay) <> "" Then
                ' The icon name becomes an HTML image tag, so an icon named X gives
                ' ../images/X.gif.
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(objLay) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            ' Difference 1
            If objLay.StartupMode = CXStartupMode.Search Then
                SearchMode = True
            Else
                SearchMode = False
                ' Data is loaded only when starting in list mode. In search mode nothing is bound
                ' until filters are applied.
                DoRefreshPage()
            End If
        Else
            ' On postback the setter runs again with the search control's own Searching flag, so
            ' grid visibility and PageTool stay in step with it.
            SearchMode = cxsSearch.Searching
        End If

    End Sub

    ' Difference 2
    ' Events handlers changed from button to DataGrid events (CommandName)
    Private Sub dgOrder_UpdateCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrder.UpdateCommand
        ' With no stored grid keys the row is saved as a new Order. Otherwise the existing order
        ' is loaded by its OrderID key before fields are copied onto it.
        Dim htKeys As Hashtable = LoadGridKeys(dgOrder)
        Dim objOrder As Order

        If htKeys Is Nothing Then
            objOrder = Order.NewOrder
        Else
            objOrder = Order.Load(CInt(htKeys.Item("OrderID")), 0)
        End If
        With objOrder
            ' Values are read from the row's edit controls by ID. CInt and CDec throw on blank or
            ' non-numeric text, so an empty Freight box stops the update before Save runs.
            Dim strEmployeeID As String = CType(e.Item.FindControl("Order___EmployeeIDE"), DropDownList).SelectedValue
            If strEmployeeID = "" Then
                .EmployeeID = Nothing
            Else
                .EmployeeID = CType(strEmployeeID, Integer)
            End If
            .OrderDate = CType(e.Item.FindControl("Order___OrderDateE"), DatePicker).SelectedDate
            .RequiredDate = CType(e.Item.FindControl("Order___RequiredDateE"), DatePicker).SelectedDate
            .ShipCity = CType(e.Item.FindControl("Order___ShipCityE"), TextBox).Text
            .ShipName = CType(e.Item.FindControl("Order___ShipNameE"), TextBox).Text
            Dim strShipVia As String = CType(e.Item.FindControl("Order___ShipViaE"), DropDownList).SelectedValue
            If strShipVia = "" Then
                .ShipVia = Nothing
            Else
                .ShipVia = CType(strShipVia, Integer)
            End If
            .CustomerID = CType(e.Item.FindControl("Order___CustomerIDE"), DropDownList).SelectedValue
            .ShippedDate = CType(e.Item.FindControl("Order___ShippedDateE"), TextBox).Text
            .Freight = CDec(CType(e.Item.FindControl("Order___FreightE"), TextBox).Text)
            .ShipPostalCode = CType(e.Item.FindControl("Order___ShipPostalCodeE"), TextBox).Text
            .ShipCountry = CType(e.Item.FindControl("Order___ShipCountryE"), TextBox).Text
            .ShipAddress = CType(e.Item.FindControl("Order___ShipAddressE"), TextBox).Text
            .Save()
        End With
        ' Leaving edit mode before the rebind makes the saved row render as a normal row.
        dgOrder.EditItemIndex = -1
        RefreshAssociatedLookups("Order")
        DoRefreshPage()
    End Sub

    ' Difference 2
    ' Events handlers changed from button to DataGrid events (CommandName)
    Private Sub dgOrder_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrder.EditCommand
        dgOrder.EditItemIndex = e.Item.ItemIndex
        DoRefreshPage()
        If PageTool.ShowAll Then
            SaveGridKeys(dgOrder, CType(DataSource, NorthWindCX.BusinessObject.Orders)(e.Item.ItemIndex))
        Else
            SaveGridKeys(dgOrder, CType(DataSource, NorthWindCX.BusinessObject.Orders)(e.Item.ItemIndex + dgOrder.PageSize * dgOrder.CurrentPageIndex))
        End If
    End Sub

    Private Sub dgOrder_CancelCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrder.CancelCommand
        ' Cancel saves nothing; it only leaves edit mode and rebinds.
        dgOrder.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    ''' <summary>
    ''' The OrderID is read from the row's TextBox, and CInt throws if that text is empty.
    ''' </summary>
    Private Sub dgOrder_DeleteCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrder.DeleteCommand
        '' Difference 3
        ' Delete command modified

        Order.Delete(CInt(CType(e.Item.FindControl("Order___OrderID___"), TextBox).Text), 0)
        dgOrder.EditItemIndex = -1
        If dgOrder.AllowPaging AndAlso dgOrder.Items.Count = 1 AndAlso dgOrder.CurrentPageIndex > 0 Then
            dgOrder.CurrentPageIndex -= 1
        End If
        DoRefreshPage()
    End Sub

    ''' <summary>
    ''' The new sort expression is handled against the Orders type, and the rebind shows rows in
    ''' that order.
    ''' </summary>
    Private Sub dgOrder_SortCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgOrder.SortCommand
        '' Difference 4
        ' Sort expression process
        ProcessSortExpression(dgOrder, GetType(Orders), e.SortExpression)
        DoRefreshPage()
    End Sub
    ''' <summary>
    ''' Rows for the page the user chose are shown only after the rebind that follows.
    ''' </summary>
    Private Sub dgOrder_PageIndexChanged(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles dgOrder.PageIndexChanged
        ' Difference 5
        ' Page index changed event handler
        dgOrder.CurrentPageIndex = e.NewPageIndex
        dgOrder.EditItemIndex = -1
        DoRefreshPage()
    End Sub


    '' Difference 6
    ' New handlers for search
    Private Sub cxsSearch_FiltersChanged(ByVal objFilters As CXFilters) Handles cxsSearch.FiltersChanged
        ' Filters are always kept. Only when searching has ended does the page return to page 0 in
        ' list mode with the filtered data.
        Filters = objFilters
        If Not cxsSearch.Searching Then
            ' Resetting to page 0 keeps a shorter result set from being asked for a page index
            ' past its end.
            dgOrder.CurrentPageIndex = 0
            SearchMode = False
            DoRefreshPage()
        End If
    End Sub
#End Region
   
#Region " Page Tool Code"
    ''' <summary>
    ''' Dispatches the toolbar action chosen in PageTool.
    ''' </summary>
    Private Sub PageTool_PageToolChanged(ByVal sender As Object, ByVal e As PageTools.PageToolsEventArgs) Handles PageTool.PageToolChanged
        Select Case e.ToolAction
            Case PageTools.PageToolConstants.ptSearch
                SearchMode = True

            Case PageTools.PageToolConstants.ptNew
                ' Server.Transfer ends this page's processing and runs the order form in insert
                ' mode, with a flag to return to this list.
                Server.Transfer("OrderForm.aspx?__insert=True&ReturnToList=True")

            Case PageTools.PageToolConstants.ptShow
                ' When paging is turned back on, the grid starts again at page 0. With ShowAll the
                ' index is left alone because paging is off.
                If Not PageTool.ShowAll Then
                    dgOrder.CurrentPageIndex = 0
                End If

                DoRefreshPage()


            Case PageTools.PageToolConstants.ptPrint
                ' The data is reloaded before the report file is rendered to PDF from this page.
                RefreshData(0)
                ARHelper.PdfPrint(Me, "rptOrders.rpx")
        End Select
    End Sub

#End Region

#Region " Control Declarations - Auto-Generated with designer"

    Protected WithEvents dgOrder As System.Web.UI.WebControls.DataGrid
    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal
    Protected WithEvents cxsSearch As VelreLor.ASPNet.WebControls.CXSearch
    Protected Header As NorthWindCXWeb.SiteHeader

    Protected WithEvents PageTool As NorthWindCXWeb.PageTools
#End Region
End Class

''' <summary>
''' Adds no members, so all behaviour comes from OrderListBase__.
''' </summary>
Public Class OrderList
    Inherits OrderListBase__
End Class
