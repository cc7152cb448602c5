Imports System.Web.UI.WebControls

Partial Public Class EmployeesListBase__
    Inherits VelreLor.ASPNet.WebForm.CXWebDataForm

#Region " Web Form Designer Generated Code "

    ''' <summary>
    ''' Bound in DoDataBind and hidden while search mode is on, so only one of the grid and the
    ''' search control is visible at a time.
    ''' </summary>
    Protected WithEvents dgEmployees As System.Web.UI.WebControls.DataGrid
    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal
    Protected Header As SiteHeader
    Protected WithEvents PageTool As PageTools
    ''' <summary>
    ''' Its Visible flag is the stored state behind SearchMode, and its Searching flag is read back
    ''' on postback to restore that state.
    ''' </summary>
    Protected WithEvents cxsSearch As VelreLor.ASPNet.WebControls.CXSearch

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
    ''' The Name of this type is the key for the layout lookup in Page_Load and is also passed to
    ''' FormatGrid.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(NorthWindCX.BusinessObject.Employees)
        End Get
    End Property

    ' This method must be property overriden by the derived classes (each list will have a distinct one)
    ' to populate datagrid.
    Protected Overrides Sub DoDataBind()
        ' Binding is skipped entirely while searching, because the grid is hidden then.
        If Not SearchMode Then
            ' When ShowAll is set, paging is turned off so every record renders on one page;
            ' otherwise the page size comes from the page tools.
            If Not PageTool.ShowAll Then
                dgEmployees.PageSize = PageTool.PageSize
                dgEmployees.AllowPaging = True
            Else
                dgEmployees.AllowPaging = False
            End If

            dgEmployees.DataSource = DataSource
            dgEmployees.DataBind()
        End If
    End Sub

    ' This method is a hook to do anything needed to format the grid
    Protected Overrides Sub DoFormatPage()
        ' Formatting runs only in list mode, matching DoDataBind, and the ItemCreated handler is
        ' attached here on each call rather than at declaration.
        If Not SearchMode Then
            AddHandler dgEmployees.ItemCreated, AddressOf Me.GridItemCreated
            CXGridFormatter.FormatGrid(dgEmployees, ObjectType.Name, Proxy,
                     "Employees_List__")
            ' Sort state is shown against the collection type Employeeses, the same type passed to
            ' ProcessSortExpression in the sort handler.
            ShowSorted(dgEmployees, GetType(NorthWindCX.BusinessObject.Employeeses))
            ' The count is taken from the whole bound data source, so the page tools get the total
            ' number of rows rather than the rows on the current page.
            PageTool.SetRecordCount(DataSource.Count)
        End If
    End Sub

    ''' <summary>
    ''' The getter reads cxsSearch.Visible, so the mode lasts only as long as that control stays
    ''' visible; the setter first pushes the current Filters into the search control, then sets the
    ''' search control, the grid and the page tools for the new mode.
    ''' </summary>
    Private Property SearchMode() As Boolean
        Get
            SearchMode = cxsSearch.Visible
        End Get

        Set(ByVal Value As Boolean)
            cxsSearch.Filters = Filters
            cxsSearch.Visible = Value
            cxsSearch.Searching = Value
            dgEmployees.Visible = Not Value
            PageTool.IsSearchMode(Value)
        End Set
    End Property

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Put user code to initialize the page here
        If Not Page.IsPostBack Then

            Dim objObjLay As VelreLor.UserInterface.Layout.CXObjectLay

            ' The layout for this object type supplies the title caption, the icon and the startup
            ' mode used below.
            objObjLay = Proxy.GetLayout.CXObjectLays.Item(ObjectType.Name)

            PageTitle.Text = objObjLay.ColCaptionText
            Header.Caption = PageTitle.Text & CXWebFormBase.GetGlobalResourceString("List")

            ' Show icon
            If Not Proxy.GetLayout.GetObjectIcon(objObjLay) = "" Then
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(objObjLay) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            'Show search if the list starts in search mode
            If objObjLay.StartupMode = VelreLor.UserInterface.Layout.CXStartupMode.CXSearchList Then
                SearchMode = True
            Else
                SearchMode = False
                DoRefreshPage()
            End If

        Else
            ' On postback the mode is rebuilt from the search control's Searching flag before the
            ' event handlers below run.
            SearchMode = cxsSearch.Searching
        End If
    End Sub

    ' Perform inline updates from the grid
    Private Sub dgEmployees_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgEmployees.UpdateCommand
        ' A Nothing result means the edited row has no keys, and that row is treated as a new
        ' record rather than an update.
        Dim arKeys As Hashtable = LoadGridKeys(dgEmployees)
        Dim obj As NorthWindCX.BusinessObject.Employees

        If arKeys Is Nothing Then
            'If there are no keys it is a new instance
            obj = NorthWindCX.BusinessObject.Employees.NewEmployees()
        Else
            ' The EmployeeID from the grid keys must convert to Integer, or CInt throws.
            obj = NorthWindCX.BusinessObject.Employees.Load(CInt(arKeys("EmployeeID")), 0)
        End If

        ' Each value is read from the edit-template controls by ID; if a control is absent,
        ' FindControl returns Nothing and reading .Text throws a NullReferenceException.
        With obj
			.LastName  = Ctype(e.Item.FindControl("Employees___LastNameE"), TextBox).Text
			.FirstName  = Ctype(e.Item.FindControl("Employees___FirstNameE"), TextBox).Text
			.Title  = Ctype(e.Item.FindControl("Employees___TitleE"), TextBox).Text
			.TitleOfCourtesy  = Ctype(e.Item.FindControl("Employees___TitleOfCourtesyE"), TextBox).Text
			.BirthDate  = CType(e.Item.FindControl("Employees___BirthDateE"), VelreLor.ASPNet.WebControls.DatePicker).SelectedDate
			.HireDate  = CType(e.Item.FindControl("Employees___HireDateE"), VelreLor.ASPNet.WebControls.DatePicker).SelectedDate
			.Address  = Ctype(e.Item.FindControl("Employees___AddressE"), TextBox).Text
			.City  = Ctype(e.Item.FindControl("Employees___CityE"), TextBox).Text
			.Region  = Ctype(e.Item.FindControl("Employees___RegionE"), TextBox).Text
			.PostalCode  = Ctype(e.Item.FindControl("Employees___PostalCodeE"), TextBox).Text
			.Country  = Ctype(e.Item.FindControl("Employees___CountryE"), TextBox).Text
			.HomePhone  = Ctype(e.Item.FindControl("Employees___HomePhoneE"), TextBox).Text
			.Extension  = Ctype(e.Item.FindControl("Employees___ExtensionE"), TextBox).Text
			.Photo  = Ctype(e.Item.FindControl("Employees___PhotoE"), TextBox).Text
			.Notes  = Ctype(e.Item.FindControl("Employees___NotesE"), VelreLor.ASPNet.WebControls.HtmlEditor).Text
			' The selected value is a string converted to Integer; an empty selection sets the
			' value to Nothing.
			Dim strReportsTo As String = Ctype(e.Item.FindControl("Employees___ReportsToE"), DropDownList).SelectedValue
			If strReportsTo = "" Then
				.ReportsTo = Nothing
			Else
				.ReportsTo  = Ctype(strReportsTo, Integer)
			End If

        End With

        ' The record is saved before the grid leaves edit mode, so the refresh below binds the
        ' stored values.
        obj.Save()
        dgEmployees.EditItemIndex = -1
        ' Called with the object name "Employees" after the record changes.
        RefreshAssociatedLookups("Employees")
        Me.DoRefreshPage()

    End Sub

    Private Sub dgEmployees_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgEmployees.EditCommand
        dgEmployees.EditItemIndex = e.Item.ItemIndex
        DoRefreshPage()
        If PageTool.ShowAll Then
            SaveGridKeys(dgEmployees, CType(DataSource, NorthWindCX.BusinessObject.Employeeses)(e.Item.ItemIndex))
        Else
            SaveGridKeys(dgEmployees, CType(DataSource, NorthWindCX.BusinessObject.Employeeses)(e.Item.ItemIndex + dgEmployees.PageSize * dgEmployees.CurrentPageIndex))
        End If
    End Sub

    ' Cancel inline editing.
    Private Sub dgEmployees_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgEmployees.CancelCommand
        ' Setting -1 closes the edit row without saving, and the refresh redraws the grid in
        ' read-only form.
        dgEmployees.EditItemIndex = -1
        Me.DoRefreshPage()
    End Sub

    ' Delete the record from the database
    Private Sub dgEmployees_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgEmployees.DeleteCommand
        ' The key comes from a text box inside the row, not from the grid keys used by the update
        ' handler; the second argument 0 matches the one passed to Load.
        NorthWindCX.BusinessObject.Employees.Delete( _
                    CInt(Ctype(e.Item.FindControl("Employees___EmployeeID___"), TextBox).Text), 0)
        dgEmployees.EditItemIndex = -1
        If dgEmployees.AllowPaging AndAlso dgEmployees.Items.Count = 1 AndAlso dgEmployees.CurrentPageIndex > 0 Then
            dgEmployees.CurrentPageIndex -= 1
        End If
        Me.DoRefreshPage()
    End Sub

    ' Perform sorting on the grid.
    Private Sub dgEmployees_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgEmployees.SortCommand
        ' The sort expression is handed over with the grid and the collection type, then the page
        ' is refreshed so the rows are bound in the new order.
        Me.ProcessSortExpression(dgEmployees, GetType(NorthWindCX.BusinessObject.Employeeses), e.SortExpression)
        Me.DoRefreshPage()
    End Sub

    ' Perform paging on the grid.
    Private Sub dgEmployees_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles dgEmployees.PageIndexChanged
        ' Only the index is stored here, and DoRefreshPage rebinds the data for the new page.
        dgEmployees.CurrentPageIndex = e.NewPageIndex
        dgEmployees.EditItemIndex = -1
        Me.DoRefreshPage()
    End Sub

    ' The filters have been changed. If the search mode is active, do not re-search.
    ' Since the user could press many times on "buscar" or "tratar" again and again.
    ' The search will occur when the Searching is false
    Private Sub cxsSearch_FiltersChanged(ByVal objFilters As VelreLor.BusinessObject.Filters.CXFilters) Handles cxsSearch.FiltersChanged
        ' Filters are stored on every change, so the next switch into search mode pushes them back
        ' into the search control.
        Filters = objFilters
        ' if the search is over, return back to list mode
        If Not cxsSearch.Searching Then
            ' A finished search starts at the first page, so the old index cannot point past the
            ' end of the filtered result.
            dgEmployees.CurrentPageIndex = 0
            SearchMode = False
            Me.DoRefreshPage()
        End If
    End Sub

    ' Process pagetools demands.
    Private Sub PageTool_PageToolChanged(ByVal sender As Object, ByVal e As PageTools.PageToolsEventArgs) Handles PageTool.PageToolChanged
        Select Case e.ToolAction
            Case NorthWindCXWeb.PageTools.PageToolConstants.ptSearch

                ' Setting SearchMode hides the grid, and no data is refreshed until a search
                ' finishes.
                SearchMode = True

            Case PageTools.PageToolConstants.ptNew
                ' Server.Transfer hands the request to the form page with flags for an insert and
                ' for returning to the list.
                Server.Transfer("EmployeesForm.aspx?__insert=True&ReturnToList=True")

            Case PageTools.PageToolConstants.ptShow
                ' Switching back to paged mode resets to the first page; when showing all, the
                ' index is left as it is because paging is off.
                If Not PageTool.ShowAll Then dgEmployees.CurrentPageIndex = 0
                Me.DoRefreshPage()

            Case PageTools.PageToolConstants.ptPrint
                ' Data is reloaded before ARHelper.PdfPrint renders the named ActiveReports
                ' layout.
                Me.RefreshData(0)
                ARHelper.PdfPrint(Me, "rptEmployeeses.rpx")

        End Select
    End Sub
End Class
