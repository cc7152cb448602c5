Imports System
Imports System.Web.UI
Imports System.Collections
Imports System.Web.UI.WebControls
Imports VelreLor
Imports VelreLor.ASPNET
Imports VelreLor.ASPNET.WebForm
Imports VelreLor.ASPNET.WebControls
Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject
Imports VelreLor.UserInterface.Layout.Utilities
Imports NorthWindCX.BusinessObject

Partial Public Class ShipperListBase__
    Inherits CXWebDataForm

    ''' <summary>
    ''' Grid showing the shipper list; its inline update, cancel, delete, sort and paging events
    ''' are handled below.
    ''' </summary>
    Protected WithEvents dgShipper As System.Web.UI.WebControls.DataGrid
    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal
    ''' <summary>
    ''' Filter panel; its Visible flag doubles as the page's search-mode state (see SearchMode).
    ''' </summary>
    Protected WithEvents cxsSearch As VelreLor.ASPNet.WebControls.CXSearch
    Protected Header As SiteHeader
    ''' <summary>
    ''' Toolbar that supplies the page size and the Show All toggle, displays the record count
    ''' and raises the search, new, show and print actions.
    ''' </summary>
    Protected WithEvents PageTool As PageTools

    Public Sub New()
    End Sub

    'Web Form Designer Generated Code
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub
    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
        AddHandler dgShipper.EditCommand, AddressOf dgShipper_EditCommand
    End Sub

    ''' <summary>
    ''' The Name of this type selects the layout entry in Page_Load and the grid formatting in
    ''' DoFormatPage.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(Shipper)
        End Get
    End Property

    ''' <summary>
    ''' Binds only when the grid is showing, because in search mode the grid is hidden and
    ''' binding is skipped.
    ''' </summary>
    Protected Overrides Sub DoDataBind()
        If Not SearchMode Then
            'The user wants to see "Show All" records.
            If Not PageTool.ShowAll Then
                ' Paging follows the toolbar: with Show All off, the grid pages by
                ' PageTool.PageSize; with it on, every record appears on one page.
                dgShipper.PageSize = PageTool.PageSize
                dgShipper.AllowPaging = True
            Else
                dgShipper.AllowPaging = False
            End If
            'This line must be ran each time the datasource is populated...
            dgShipper.DataSource = DataSource
            dgShipper.DataBind()
        End If
    End Sub


    ''' <summary>
    ''' Applies layout-driven column formatting and sort indicators, then reports the record
    ''' count to the toolbar, and is skipped in search mode just like DoDataBind.
    ''' </summary>
    Protected Overrides Sub DoFormatPage()
        If Not SearchMode Then
            'Add reformatting features to grid...
            AddHandler dgShipper.ItemCreated, AddressOf Me.GridItemCreated
            CXGridFormatter.FormatGrid(dgShipper, ObjectType.Name, Proxy, "Shipper_List__")
            'Add ordering capabilities...
            ShowSorted(dgShipper, GetType(Shippers))
            ' The count covers the whole data source, not only the rows on the current page.
            PageTool.SetRecordCount(DataSource.Count)
        End If
    End Sub


    ''' <summary>
    ''' Search mode has no field of its own: reading it returns cxsSearch.Visible, and setting
    ''' it swaps visibility between the filter panel and the grid, so exactly one of them shows.
    ''' </summary>
    Private Property SearchMode() As Boolean
        Get
            Return cxsSearch.Visible
        End Get
        Set(ByVal Value As Boolean)
            'Show or hide the filter selection panel
            cxsSearch.Filters = Filters
            cxsSearch.Visible = Value
            cxsSearch.Searching = Value
            dgShipper.Visible = Not Value

            'Show or hide the action toolbar extra panel
            PageTool.IsSearchMode(Value)
        End Set
    End Property


    ''' <summary>
    ''' On the first request this chooses between opening the filter panel and showing the list;
    ''' on postback it rebuilds visibility from the panel's Searching flag.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set the caption of the Form
        If Not Page.IsPostBack Then
            ' The layout entry keyed by the object type's name provides the caption, the icon
            ' and the startup mode.
            Dim ObjectLay As CXObjectLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)
            PageTitle.Text = ObjectLay.ColCaptionText
            Header.Caption = PageTitle.Text + GetGlobalResourceString("List")
            ' When no icon is configured, the header image is cleared instead of pointing at
            ' an image file.
            If Proxy.GetLayout.GetObjectIcon(ObjectLay) <> "" Then
                Header.ImageURL = "<img src=""../images/" + Proxy.GetLayout.GetObjectIcon(ObjectLay) + ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            ' When StartupMode is set, the page opens on the filter panel and loads no data
            ' until filters are applied.
            If ObjectLay.StartupMode Then
                SearchMode = True
            Else
                SearchMode = False
                'Fill the grid by rebinding the Datasource (Search flag could have changed)
                DoRefreshPage()
            End If
        Else
            'Restore the SearchMode status (visibility) of the searchpanel.
            SearchMode = cxsSearch.Searching
        End If
    End Sub

    ''' <summary>
    ''' Loads the existing shipper by the ShipperID grid key, or creates a new one when no keys
    ''' are found, then copies the two edit text boxes into it and saves.
    ''' </summary>
    Private Sub dgShipper_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgShipper.UpdateCommand
        Dim CallerKeys As Hashtable = LoadGridKeys(dgShipper)
        Dim Obj As Shipper
        If CallerKeys Is Nothing Then
            Obj = ShipperBase_.NewShipper()
        Else
            ' For example, a key table holding ShipperID 3 loads shipper 3; the second
            ' argument is always 0 here and in Delete.
            Obj = ShipperBase_.Load(CType(CallerKeys.Item("ShipperID"), Integer), 0)
        End If
        With CType(e.Item.FindControl("Shipper___CompanyNameE"), TextBox)
            Obj.CompanyName = .Text
        End With
        With CType(e.Item.FindControl("Shipper___PhoneE"), TextBox)
            Obj.Phone = .Text
        End With
        Obj.Save()
        ' Leaving edit mode before the refresh makes the grid rebind with every row read-only.
        dgShipper.EditItemIndex = -1
        ' Called with "Shipper" after every save, before the list itself is refreshed.
        RefreshAssociatedLookups("Shipper")
        DoRefreshPage()
    End Sub

    Private Sub dgShipper_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs)
        dgShipper.EditItemIndex = e.Item.ItemIndex
        DoRefreshPage()
        If PageTool.ShowAll Then
            SaveGridKeys(dgShipper, CType(DataSource, NorthWindCX.BusinessObject.Shippers)(e.Item.ItemIndex))
        Else
            SaveGridKeys(dgShipper, CType(DataSource, NorthWindCX.BusinessObject.Shippers)(e.Item.ItemIndex + dgShipper.PageSize * dgShipper.CurrentPageIndex))
        End If
    End Sub

    Private Sub dgShipper_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgShipper.CancelCommand
        dgShipper.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub dgShipper_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgShipper.DeleteCommand
        ' The key is read from the row's ShipperID text box; CInt throws if that text is empty
        ' or not a number.
        ShipperBase_.Delete(CInt(CType(e.Item.FindControl("Shipper___ShipperID___"), TextBox).Text), 0)
        dgShipper.EditItemIndex = -1
        If dgShipper.AllowPaging AndAlso dgShipper.Items.Count = 1 AndAlso dgShipper.CurrentPageIndex > 0 Then
            dgShipper.CurrentPageIndex -= 1
        End If
        DoRefreshPage()
    End Sub

    ''' <summary>
    ''' The sort expression is passed to ProcessSortExpression with the Shippers collection
    ''' type, and the page is then refreshed to show the new order.
    ''' </summary>
    Private Sub dgShipper_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgShipper.SortCommand
        'Sort the grid
        ProcessSortExpression(dgShipper, GetType(Shippers), e.SortExpression)
        DoRefreshPage()
    End Sub

    Private Sub dgShipper_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles dgShipper.PageIndexChanged
        ' The refresh rebinds the grid at the page index it requested.
        dgShipper.CurrentPageIndex = e.NewPageIndex
        dgShipper.EditItemIndex = -1
        DoRefreshPage()
    End Sub


    ''' <summary>
    ''' Filters are always stored, but results are shown only once the panel reports it is no
    ''' longer searching.
    ''' </summary>
    Private Sub cxsSearch_FiltersChanged(ByVal objFilters As VelreLor.BusinessObject.Filters.CXFilters) Handles cxsSearch.FiltersChanged
        Filters = objFilters
        ' The grid returns to page 0 because the filtered list may have fewer pages than the
        ' old index.
        If Not cxsSearch.Searching Then
            'The user has applied the filters and wants to see the results...
            dgShipper.CurrentPageIndex = 0
            SearchMode = False
            DoRefreshPage()
        End If
    End Sub

    Private Sub PageTool_PageToolChanged(ByVal sender As Object, ByVal e As PageTools.PageToolsEventArgs) Handles PageTool.PageToolChanged
        'Handle View PageTool actions
        Select Case e.ToolAction
            Case PageTools.PageToolConstants.ptSearch
                SearchMode = True
            Case PageTools.PageToolConstants.ptNew
                ' Server.Transfer ends processing of this page and runs the edit form, with
                ' query flags asking for insert mode and a return to this list.
                Server.Transfer("ShipperForm.aspx?__insert=True&ReturnToList=True")
            Case PageTools.PageToolConstants.ptShow
                ' Switching from Show All back to paging restarts at page 0; turning Show All
                ' on leaves the index alone because paging is off.
                If Not PageTool.ShowAll Then dgShipper.CurrentPageIndex = 0
                DoRefreshPage()
            Case PageTools.PageToolConstants.ptPrint
                ' The data is refreshed with RefreshData(0) before ARHelper.PdfPrint renders
                ' rptShippers.rpx from this page.
                RefreshData(0)
                ARHelper.PdfPrint(Me, "rptShippers.rpx")
        End Select
    End Sub
End Class
