' Category list page: a grid of categories with paging, sorting, inline edit and delete, a search
' panel and a toolbar for search, new, show-all and print. The page switches between search mode,
' where the search control shows and the grid is hidden, and list mode. That state is read back
' from the search control on each postback. Grid events change the edit index, page index or sort,
' then call the base class's DoRefreshPage. The DoDataBind and DoFormatPage overrides act only in
' list mode.
Imports VelreLor.ASPNet
Imports NorthWindCX.BusinessObject
Imports VelreLor.ASPNet.WebForm
Imports VelreLor.ASPNet.WebControls
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject.Security
Imports System.Web.UI.WebControls
Imports VelreLor.UserInterface.Layout
Imports CSLA

Partial Public Class CategoryListBase__
    Inherits CXWebDataForm

#Region "Web Form Designer Generated Code"

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

#Region " Control Declarations "
    Protected WithEvents dgCategory As System.Web.UI.WebControls.DataGrid
    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal
    Protected WithEvents cxsSearch As VelreLor.ASPNet.WebControls.CXSearch
    Protected Header As SiteHeader

    'Declaración de botones para el manejo de paginas
    Protected WithEvents PageTool As PageTools
#End Region

    ''' <summary>
    ''' The type's Name, Category, is the key used to find this page's layout and permissions.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(Category)
        End Get
    End Property

    ''' <summary>
    ''' Paging follows the toolbar: show-all turns paging off, otherwise the toolbar's page size is
    ''' applied.
    ''' </summary>
    Protected Overrides Sub DoDataBind()
        If Not SearchMode Then
            If PageTool.ShowAll = False Then
                Me.dgCategory.PageSize = Me.PageTool.PageSize
                Me.dgCategory.AllowPaging = True
            Else
                Me.dgCategory.AllowPaging = False
            End If

            Me.dgCategory.DataSource = DataSource
            Me.dgCategory.DataBind()
        End If
    End Sub

    ''' <summary>
    ''' Formats the grid with the Category_List__ column list, marks the current sort column and
    ''' passes the record count to the toolbar.
    ''' </summary>
    Protected Overrides Sub DoFormatPage()
        If Not SearchMode Then
            'Eventos para los datagrid de lista
            AddHandler Me.dgCategory.ItemCreated, AddressOf GridItemCreated
            'Se llama al GridFormatter para formatear los datagrid del formulario maestro
            CXGridFormatter.FormatGrid(dgCategory, Me.ObjectType.Name, Proxy, "Category_List__")
            ShowSorted(dgCategory, GetType(Categories))
            Me.PageTool.SetRecordCount(Me.DataSource.Count)
        End If
    End Sub
    ''' <summary>
    ''' The getter reads the search control's visibility. The setter pushes the current filters to
    ''' the search control and shows it while hiding the grid, or the reverse, keeping the toolbar
    ''' in step.
    ''' </summary>
    Private Property SearchMode() As Boolean
        Get
            SearchMode = Me.cxsSearch.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.cxsSearch.Filters = Me.Filters
            cxsSearch.Visible = Value
            Me.cxsSearch.Searching = Value
            Me.dgCategory.Visible = Not Value
            Me.PageTool.IsSearchMode(Value)
        End Set
    End Property


    ''' <summary>
    ''' On first load the title and header come from the object layout, and the layout's startup
    ''' mode either opens search or loads the list at once. On postback the mode is restored from
    ''' the search control's Searching flag.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Page.IsPostBack Then

            Dim objCXObjectLay As CXObjectLay
            objCXObjectLay = Proxy.GetLayout.CXObjectLays(Me.ObjectType.Name)
            PageTitle.Text = objCXObjectLay.ColCaptionText
            Proxy.GetLayout.GetObjectIcon(objCXObjectLay)
            Header.Caption = PageTitle.Text & GetGlobalResourceString( _
            "List")
            If Proxy.GetLayout.GetObjectIcon(objCXObjectLay) <> "" Then
                ' The icon path is relative to the page, one folder up under images.
                Header.ImageURL = "<img src='../images/" & Proxy.GetLayout.GetObjectIcon(objCXObjectLay) & ".gif' />"
            Else
                Header.ImageURL = ""
            End If

            If objCXObjectLay.StartupMode = CXStartupMode.Search Then
                SearchMode = True
            Else
                SearchMode = False
                DoRefreshPage()
            End If
        Else
            SearchMode = Me.cxsSearch.Searching
        End If
    End Sub

    ''' <summary>
    ''' Keys are saved when editing starts; no saved keys means a new record is created, otherwise
    ''' the category is loaded by CategoryID. Values are read from the edit-row text boxes by
    ''' control ID.
    ''' </summary>
    Private Sub dgCategory_UpdateCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgCategory.UpdateCommand
        Dim hshKeys As Hashtable
        hshKeys = LoadGridKeys(dgCategory)
        Dim objCategory As Category
        If hshKeys Is Nothing Then
            objCategory = CategoryBase_.NewCategory()
        Else
            objCategory = CategoryBase_.Load(CInt(hshKeys("CategoryID")), 0)
        End If


        objCategory.Description = CType(e.Item.FindControl("Category___DescriptionE"), TextBox).Text
        objCategory.CategoryName = CType(e.Item.FindControl("Category___CategoryNameE"), TextBox).Text
        objCategory.Picture_ = CType(e.Item.FindControl("Category___Picture_E"), TextBox).Text


        objCategory.Save()
        ' After saving, the row leaves edit mode and lookups tied to Category are refreshed before
        ' the page reloads.
        Me.dgCategory.EditItemIndex = -1
        'REFRESH ASSOCIATED LOOKUPS   : 
        RefreshAssociatedLookups("Category")
        DoRefreshPage()
    End Sub

    ''' <summary>
    ''' ItemIndex counts from the top of the current page, so with paging the page offset is added.
    ''' For example, page size 10, page index 2 and item 3 give record 23 of the full collection.
    ''' </summary>
    Private Sub dgCategory_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgCategory.EditCommand
        dgCategory.EditItemIndex = e.Item.ItemIndex
        DoRefreshPage()
        If PageTool.ShowAll Then
            SaveGridKeys(dgCategory, CType(DataSource, NorthWindCX.BusinessObject.Categories)(e.Item.ItemIndex))
        Else
            SaveGridKeys(dgCategory, CType(DataSource, NorthWindCX.BusinessObject.Categories)(e.Item.ItemIndex + dgCategory.PageSize * dgCategory.CurrentPageIndex))
        End If
    End Sub

    Private Sub dgCategory_CancelCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgCategory.CancelCommand
        Me.dgCategory.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    ''' <summary>
    ''' The key is read from the row's CategoryID text box. If the row was the only one on a page
    ''' after the first, the grid steps back a page. For example, 11 records with page size 10 leave
    ''' page index 1 empty after one delete, so it returns to page 0.
    ''' </summary>
    Private Sub dgCategory_DeleteCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgCategory.DeleteCommand
        CategoryBase_.Delete(CInt(CType(e.Item.FindControl("Category___CategoryID___"), TextBox).Text), 0)
        dgCategory.EditItemIndex = -1
        If dgCategory.AllowPaging AndAlso dgCategory.Items.Count = 1 AndAlso dgCategory.CurrentPageIndex > 0 Then
            dgCategory.CurrentPageIndex -= 1
        End If
        DoRefreshPage()
    End Sub

    Private Sub dgCategory_SortCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgCategory.SortCommand
        ProcessSortExpression(dgCategory, GetType(Categories), e.SortExpression)
        DoRefreshPage()
    End Sub

    ''' <summary>
    ''' Changing page drops any row being edited.
    ''' </summary>
    Private Sub dgCategory_PageIndexChanged(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles dgCategory.PageIndexChanged
        Me.dgCategory.CurrentPageIndex = e.NewPageIndex
        dgCategory.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    ''' <summary>
    ''' The new filters are stored; once the search control is no longer searching, the list returns
    ''' to page 0 in list mode.
    ''' </summary>
    Private Sub cxsSearch_FiltersChanged(ByVal objFilters As CXFilters) Handles cxsSearch.FiltersChanged
        Filters = objFilters
        If Not cxsSearch.Searching Then
            Me.dgCategory.CurrentPageIndex = 0
            SearchMode = False
            DoRefreshPage()
        End If
    End Sub

    ''' <summary>
    ''' New moves to the category form in insert mode. Show restarts at page 0 when paging is back
    ''' on. Print reloads the data and streams the rptCategories.rpx report through this page.
    ''' </summary>
    Private Sub PageTool_PageToolChanged(ByVal sender As Object, ByVal e As PageTools.PageToolsEventArgs) Handles PageTool.PageToolChanged
        Select Case e.ToolAction
            Case PageTools.PageToolConstants.ptSearch
                'MODO SEARCH
                SearchMode = True
            Case PageTools.PageToolConstants.ptNew
                Server.Transfer("CategoryForm.aspx?__insert=True&ReturnToList=True")
            Case PageTools.PageToolConstants.ptShow
                'DESPLIEGUE DE TODOS LOS RECORDS EN GRID
                If PageTool.ShowAll = False Then
                    Me.dgCategory.CurrentPageIndex = 0
                End If
                DoRefreshPage()
            Case PageTools.PageToolConstants.ptPrint
                RefreshData(0)
                ARHelper.PdfPrint(Me, "rptCategories.rpx")
        End Select
    End Sub


End Class

''' <summary>
''' Concrete page class; all behaviour is inherited.
''' </summary>
Public Class CategoryList
    Inherits CategoryListBase__
End Class
