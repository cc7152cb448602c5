Imports System.Web.UI.WebControls
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.ASPNet.WebControls
Imports VelreLor.ASPNet.WebForm

''' <summary>
''' Supplier list page whose state is either search mode, with the search control shown and the grid
''' hidden, or list mode. Every grid action changes the grid state and then calls DoRefreshPage.
''' </summary>
Public Class SupplierListBase__
    Inherits VelreLor.ASPNet.WebForm.CXWebDataForm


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

    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(NorthWindCX.BusinessObject.Supplier)
        End Get
    End Property

    ''' <summary>
    ''' The grid is bound only in list mode. PageTool chooses between paging with its page size and
    ''' one unpaged grid showing every row.
    ''' </summary>
    Protected Overrides Sub DoDataBind()
        If Not SearchMode Then
            If Not PageTool.ShowAll Then
                dgSupplier.PageSize = PageTool.PageSize
                dgSupplier.AllowPaging = True
            Else
                dgSupplier.AllowPaging = False
            End If
            dgSupplier.DataSource = DataSource
            dgSupplier.DataBind()
        End If
    End Sub

    Protected Overrides Sub DoFormatPage()
        ' Formatting is skipped in search mode, matching DoDataBind, since the grid is hidden
        ' then.
        If Not SearchMode Then
            AddHandler dgSupplier.ItemCreated, AddressOf GridItemCreated

            CXGridFormatter.FormatGrid(dgSupplier, ObjectType.Name, Proxy, "Supplier_List__")

            ShowSorted(dgSupplier, GetType(NorthWindCX.BusinessObject.Suppliers))
            ' The record count is the full DataSource count, not the rows on the current page.
            PageTool.SetRecordCount(DataSource.Count)
        End If
    End Sub

    ''' <summary>
    ''' The search control's visibility is the only stored state for this flag. The setter hands it
    ''' the current filters and keeps the grid and PageTool in the opposite state.
    ''' </summary>
    Private Property SearchMode() As Boolean
        Get
            Return (cxsSearch.Visible)
        End Get
        Set(ByVal Value As Boolean)
            cxsSearch.Filters = Filters
            cxsSearch.Visible = Value
            cxsSearch.Searching = Value
            dgSupplier.Visible = Not Value
            PageTool.IsSearchMode(Value)
        End Set
    End Property

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Page.IsPostBack Then
            Dim oLay As VelreLor.UserInterface.Layout.CXObjectLay
            oLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)

            PageTitle.Text = oLay.ColCaptionText()

            Header.Caption = PageTitle.Text & CXWebFormBase.GetGlobalResourceString("List")
            If Proxy.GetLayout.GetObjectIcon(oLay) <> "" Then
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(oLay) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            ' The layout's startup mode decides whether the first visit opens the search panel
            ' without loading data, or loads the list straight away.
            If oLay.StartupMode = VelreLor.UserInterface.Layout.CXStartupMode.cxSearchList Then
                SearchMode = True
            Else
                SearchMode = False
                DoRefreshPage()
            End If
        Else
            ' On postback the mode is rebuilt from the search control, which also re-applies the
            ' current filters to it.
            SearchMode = cxsSearch.Searching
        End If
    End Sub

    Private Sub dgSupplier_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgSupplier.UpdateCommand
        ' When LoadGridKeys returns Nothing, the row is treated as new and a Supplier is created.
        ' Otherwise the SupplierID key reloads the stored record before the edited values are
        ' copied over it.
        Dim oHash As Hashtable = LoadGridKeys(dgSupplier)
        Dim oSupplier As NorthWindCX.BusinessObject.Supplier
        If oHash Is Nothing Then
            oSupplier = NorthWindCX.BusinessObject.SupplierBase_.NewSupplier
        Else
            oSupplier = NorthWindCX.BusinessObject.SupplierBase_.Load(CInt(oHash.Item("SupplierID")), 0)
        End If
        With oSupplier
            ' Each editor is found by its ID in the edited row and cast to TextBox, so a missing
            ' or differently typed control throws before Save.
            .Address = DirectCast(e.Item.FindControl("Supplier___AddressE"), TextBox).Text
            .City = DirectCast(e.Item.FindControl("Supplier___CityE"), TextBox).Text
            .CompanyName = DirectCast(e.Item.FindControl("Supplier___CompanyNameE"), TextBox).Text
            .ContactName = DirectCast(e.Item.FindControl("Supplier___ContactNameE"), TextBox).Text
            .ContactTitle = DirectCast(e.Item.FindControl("Supplier___ContactTitleE"), TextBox).Text
            .Country = DirectCast(e.Item.FindControl("Supplier___CountryE"), TextBox).Text
            .Fax = DirectCast(e.Item.FindControl("Supplier___FaxE"), TextBox).Text
            .HomePage = DirectCast(e.Item.FindControl("Supplier___HomePageE"), TextBox).Text
            .Phone = DirectCast(e.Item.FindControl("Supplier___PhoneE"), TextBox).Text
            .PostalCode = DirectCast(e.Item.FindControl("Supplier___PostalCodeE"), TextBox).Text
            .Region = DirectCast(e.Item.FindControl("Supplier___RegionE"), TextBox).Text
            .Save()
        End With
        ' Leaving edit mode before the refresh makes the grid rebind with every row read-only.
        dgSupplier.EditItemIndex = -1
        RefreshAssociatedLookups("Supplier")
        DoRefreshPage()
    End Sub

    Private Sub dgSupplier_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgSupplier.EditCommand
        dgSupplier.EditItemIndex = e.Item.ItemIndex
        DoRefreshPage()
        If PageTool.ShowAll Then
            SaveGridKeys(dgSupplier, CType(DataSource, NorthWindCX.BusinessObject.Suppliers)(e.Item.ItemIndex))
        Else
            SaveGridKeys(dgSupplier, CType(DataSource, NorthWindCX.BusinessObject.Suppliers)(e.Item.ItemIndex + dgSupplier.PageSize * dgSupplier.CurrentPageIndex))
        End If
    End Sub

    Private Sub dgSupplier_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgSupplier.CancelCommand
        dgSupplier.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub dgSupplier_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgSupplier.DeleteCommand
        ' The key comes from the row's SupplierID text box, and a non-numeric value makes CInt
        ' throw before anything is deleted.
        NorthWindCX.BusinessObject.SupplierBase_.Delete(CInt(DirectCast(e.Item.FindControl("Supplier___SupplierID___"), TextBox).Text), 0)
        If dgSupplier.AllowPaging AndAlso dgSupplier.Items.Count = 1 AndAlso dgSupplier.CurrentPageIndex > 0 Then
            dgSupplier.CurrentPageIndex -= 1
        End If
        dgSupplier.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub dgSupplier_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgSupplier.SortCommand
        ' Sorting is handled by the base form for the Suppliers collection type, the same type
        ' ShowSorted uses when the page is formatted.
        ProcessSortExpression(dgSupplier, GetType(NorthWindCX.BusinessObject.Suppliers), e.SortExpression)
        DoRefreshPage()
    End Sub

    Private Sub dgSupplier_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles dgSupplier.PageIndexChanged
        dgSupplier.CurrentPageIndex = e.NewPageIndex
        dgSupplier.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub cxsSearch_FiltersChanged(ByVal objFilters As VelreLor.BusinessObject.Filters.CXFilters) Handles cxsSearch.FiltersChanged
        ' The new filters are stored on every change, but the list reloads only once the search
        ' control stops searching. Paging then restarts at page 0, so a shorter result cannot
        ' leave the grid on a page that no longer exists.
        Filters = objFilters
        If Not cxsSearch.Searching Then
            dgSupplier.CurrentPageIndex = 0
            SearchMode = False
            DoRefreshPage()
        End If
    End Sub

    Private Sub PageTool_PageToolChanged(ByVal sender As Object, ByVal e As PageTools.PageToolsEventArgs) Handles PageTool.PageToolChanged
        Select Case e.ToolAction
            Case PageTools.PageToolConstants.ptSearch
                SearchMode = True
            Case PageTools.PageToolConstants.ptNew
                ' The query string asks the supplier form for insert mode and a return to the
                ' list.
                Server.Transfer("SupplierForm.aspx?__insert=True&ReturnToList=True")
            Case PageTools.PageToolConstants.ptShow
                ' Switching to paged display restarts at the first page. Showing all rows leaves
                ' the index alone, since paging is off.
                If Not PageTool.ShowAll Then
                    dgSupplier.CurrentPageIndex = 0
                End If
                DoRefreshPage()
            Case PageTools.PageToolConstants.ptPrint
                ' Print reloads DataSource before the report helper renders rptSuppliers.rpx for
                ' this page.
                RefreshData(0)
                ARHelper.PdfPrint(Me, "rptSuppliers.rpx")
        End Select
    End Sub


End Class

Public Class SupplierList
    Inherits SupplierListBase__
End Class
