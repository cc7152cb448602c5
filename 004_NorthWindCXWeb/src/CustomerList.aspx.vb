Imports VelreLor.ASPNet.WebControls, VelreLor.BusinessObject.Filters, NorthWindCX.BusinessObject, VelreLor.ASPNet
Imports System.Web.UI.WebControls
Imports VelreLor.ASPNet.WebForm
Imports VelreLor.UserInterface.Layout

Partial Public Class CustomerListBase__
    Inherits CXWebDataForm

    '''<summary>
    '''dgCustomer control.
    '''</summary>
    Protected WithEvents dgCustomer As Global.System.Web.UI.WebControls.DataGrid

    '''<summary>
    '''PageTitle control.
    '''</summary>
    Protected WithEvents PageTitle As Global.System.Web.UI.WebControls.Literal

    '''<summary>
    '''cxsSearch control.
    '''</summary>
    Protected WithEvents cxsSearch As Global.VelreLor.ASPNet.WebControls.CXSearch

    '''<summary>
    '''Header control.
    '''</summary>
    Protected Header As Global.NorthWindCXWeb.SiteHeader

    '''<summary>
    '''PageTool control.
    '''</summary>
    Protected WithEvents PageTool As Global.NorthWindCXWeb.PageTools

    Public Sub New()
        MyBase.New()
    End Sub

#Region " Web Form Designer Generated Code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
        ' The grid's EditCommand handler is attached here, once the grid exists, not through a
        ' Handles clause like the grid's other commands.
        AddHandler dgCustomer.EditCommand, AddressOf dgCustomer_EditCommand
    End Sub

#End Region

    ''' <summary>
    ''' Page_Load uses the Customer type's name to look up the layout, and DoFormatPage uses it to
    ''' pick the grid formatting.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(Customer)
        End Get
    End Property

    ''' <summary>
    ''' Nothing is bound while in search mode, because the grid is hidden then. With ShowAll set,
    ''' paging is switched off and every record is rendered on one page.
    ''' </summary>
    Protected Overrides Sub DoDataBind()
        If Not SearchMode Then
            If Not PageTool.ShowAll Then
                dgCustomer.PageSize = PageTool.PageSize
                dgCustomer.AllowPaging = True
            Else
                dgCustomer.AllowPaging = False
            End If
            dgCustomer.DataSource = Me.DataSource
            dgCustomer.DataBind()
        End If
    End Sub

    ''' <summary>
    ''' Formatting is also skipped in search mode. The record count shown by PageTool comes from the
    ''' same DataSource the grid was bound to.
    ''' </summary>
    Protected Overrides Sub DoFormatPage()
        If Not SearchMode Then
            AddHandler dgCustomer.ItemCreated, AddressOf GridItemCreated
            CXGridFormatter.FormatGrid(dgCustomer, ObjectType.Name, Proxy, "Customer_List__")
            ' This passes the same grid and Customers type that dgCustomer_SortCommand passes to
            ' ProcessSortExpression.
            ShowSorted(dgCustomer, GetType(Customers))
            PageTool.SetRecordCount(DataSource.Count)
        End If
    End Sub

    ''' <summary>
    ''' The visibility of the search control is the stored state. The setter keeps the search
    ''' control and the grid in opposite visibility, and it copies the current Filters into the
    ''' search control each time it is set.
    ''' </summary>
    Private Property SearchMode() As Boolean
        Get
            Return cxsSearch.Visible()
        End Get
        Set(ByVal Value As Boolean)
            cxsSearch.Filters = Filters
            cxsSearch.Visible = Value
            cxsSearch.Searching = Value
            dgCustomer.Visible = Not Value
            PageTool.IsSearchMode(Value)
        End Set
    End Property

    ''' <summary>
    ''' The caption, header and startup mode are set only on the first request. On postbacks the
    ''' mode is rebuilt from cxsSearch.Searching so that the grid and search visibility stay
    ''' consistent.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Page.IsPostBack Then
            Dim objLay As CXObjectLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)
            PageTitle.Text = objLay.ColCaptionText
            Header.Caption = PageTitle.Text & CXWebFormBase.GetGlobalResourceString("List")
            If Proxy.GetLayout.GetObjectIcon(objLay) <> "" Then
                ' ImageURL receives a whole img tag, built from the layout's icon name in the
                ' images folder with a .gif extension. An empty icon name clears it.
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(objLay) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If
            ' Data is loaded on the first request only when the page starts in list mode. In
            ' search mode it waits until the search finishes and cxsSearch_FiltersChanged
            ' refreshes it.
            If objLay.StartupMode = CXStartupMode.CXInSearchMode Then
                SearchMode = True
            Else
                SearchMode = False
                DoRefreshPage()
            End If
        Else
            SearchMode = cxsSearch.Searching
        End If
    End Sub

    ''' <summary>
    ''' Saves the row being edited. When LoadGridKeys returns Nothing, a new Customer is created.
    ''' Otherwise the existing one is loaded by its CustomerID.
    ''' </summary>
    Private Sub dgCustomer_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgCustomer.UpdateCommand
        Dim PK As Hashtable
        Dim objCustomer As Customer
        PK = LoadGridKeys(dgCustomer)
        If PK Is Nothing Then
            objCustomer = CustomerBase_.NewCustomer
        Else
            Dim c_CustomerID As String = CStr(PK("CustomerID")) ' Read primary key from datagrid
            objCustomer = CustomerBase_.Load(c_CustomerID, 0)
        End If
        ' Modify data
        objCustomer.Address = CType(e.Item.FindControl("Customer___AddressE"), TextBox).Text
        objCustomer.City = CType(e.Item.FindControl("Customer___CityE"), TextBox).Text
        objCustomer.CompanyName = CType(e.Item.FindControl("Customer___CompanyNameE"), TextBox).Text
        objCustomer.ContactName = CType(e.Item.FindControl("Customer___ContactNameE"), TextBox).Text
        objCustomer.ContactTitle = CType(e.Item.FindControl("Customer___ContactTitleE"), TextBox).Text
        objCustomer.Country = CType(e.Item.FindControl("Customer___CountryE"), TextBox).Text
        ' CustomerID is taken from the edit box too, so the key stored on the object can differ
        ' from the key it was loaded with.
        objCustomer.CustomerID = CType(e.Item.FindControl("Customer___CustomerIDE"), TextBox).Text
        objCustomer.Fax = CType(e.Item.FindControl("Customer___FaxE"), TextBox).Text
        objCustomer.Phone = CType(e.Item.FindControl("Customer___PhoneE"), TextBox).Text
        objCustomer.PostalCode = CType(e.Item.FindControl("Customer___PostalCodeE"), TextBox).Text
        objCustomer.Region = CType(e.Item.FindControl("Customer___RegionE"), TextBox).Text
        objCustomer.Phone2 = CType(e.Item.FindControl("Customer___Phone2E"), TextBox).Text
        objCustomer.Fax2 = CType(e.Item.FindControl("Customer___Fax2E"), TextBox).Text
        objCustomer.CellPhone = CType(e.Item.FindControl("Customer___CellPhoneE"), TextBox).Text
        objCustomer.CellPhone2 = CType(e.Item.FindControl("Customer___CellPhone2E"), TextBox).Text
        objCustomer.Save()
        ' The edit index is reset before the refresh, so the rebind shows the saved row read-only.
        ' RefreshAssociatedLookups runs before the refresh.
        dgCustomer.EditItemIndex = -1
        RefreshAssociatedLookups("Customer")
        DoRefreshPage()
    End Sub

    Private Sub dgCustomer_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs)
        dgCustomer.EditItemIndex = e.Item.ItemIndex
        DoRefreshPage()
        If PageTool.ShowAll Then
            SaveGridKeys(dgCustomer, CType(DataSource, NorthWindCX.BusinessObject.Customers)(e.Item.ItemIndex))
        Else
            SaveGridKeys(dgCustomer, CType(DataSource, NorthWindCX.BusinessObject.Customers)(e.Item.ItemIndex + dgCustomer.PageSize * dgCustomer.CurrentPageIndex))
        End If
    End Sub

    ''' <summary>
    ''' Leaving edit mode without saving discards whatever was typed into the edit boxes.
    ''' </summary>
    Private Sub dgCustomer_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgCustomer.CancelCommand
        dgCustomer.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub dgCustomer_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgCustomer.DeleteCommand
        ' The key is read from the TextBox named Customer___CustomerID___ in the clicked row, not
        ' from the grid's key list used by the update handler.
        CustomerBase_.Delete(CType(e.Item.FindControl("Customer___CustomerID___"), TextBox).Text, 0)
        dgCustomer.EditItemIndex = -1
        If dgCustomer.AllowPaging AndAlso dgCustomer.Items.Count = 1 AndAlso dgCustomer.CurrentPageIndex > 0 Then
            dgCustomer.CurrentPageIndex -= 1
        End If
        DoRefreshPage()
    End Sub

    ''' <summary>
    ''' The sort expression is recorded against the Customers type. The rebind then applies it, and
    ''' DoFormatPage shows it.
    ''' </summary>
    Private Sub dgCustomer_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgCustomer.SortCommand
        ProcessSortExpression(dgCustomer, GetType(Customers), e.SortExpression)
        DoRefreshPage()
    End Sub

    Private Sub dgCustomer_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles dgCustomer.PageIndexChanged
        dgCustomer.CurrentPageIndex = e.NewPageIndex
        dgCustomer.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    ''' <summary>
    ''' While the search control is still searching, the filters are only stored. Once it stops, the
    ''' page index goes back to 0 before the grid reappears. For example, a grid on page 5 whose new
    ''' filter yields 2 pages would otherwise ask for a page that no longer exists.
    ''' </summary>
    Private Sub cxsSearch_FiltersChanged(ByVal objFilters As CXFilters) Handles cxsSearch.FiltersChanged
        Filters = objFilters
        If Not cxsSearch.Searching Then
            dgCustomer.CurrentPageIndex = 0
            SearchMode = False
            DoRefreshPage()
        End If
    End Sub

    Private Sub PageTool_PageToolChanged(ByVal sender As Object, ByVal e As NorthWindCXWeb.PageTools.PageToolsEventArgs) Handles PageTool.PageToolChanged
        Select Case e.ToolAction
            Case PageTools.PageToolConstants.ptSearch
                SearchMode = True
            Case PageTools.PageToolConstants.ptNew
                ' Server.Transfer ends this request and hands control to the form page. The query
                ' flags ask that page to insert a new record and return to this list.
                Server.Transfer("CustomerForm.aspx?__insert=True&ReturnToList=True")
            Case PageTools.PageToolConstants.ptShow
                ' The page index is reset only when paging stays on. With ShowAll, paging is off,
                ' so the index is not used.
                If Not PageTool.ShowAll Then dgCustomer.CurrentPageIndex = 0
                DoRefreshPage()
            Case PageTools.PageToolConstants.ptPrint
                ' The data is refreshed before PdfPrint renders rptCustomers.rpx from this page.
                Me.RefreshData(0)
                Call ARHelper.PdfPrint(Me, "rptCustomers.rpx")
        End Select
    End Sub

End Class

''' <summary>
''' This page class adds no members, so all of its behaviour comes from CustomerListBase__.
''' </summary>
Public Class CustomerList
    Inherits CustomerListBase__
End Class
