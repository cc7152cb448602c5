Option Strict Off
Option Explicit On

Imports VelreLor.BusinessObject.Filters
Imports VelreLor.ASPNet.WebControls
Imports NorthWindCX.BusinessObject

Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject

''' <summary>
''' Drives a one-record form for an OrderDetail line, chosen by the ProductID and OrderID request
''' parameters or started blank when __Insert is true. On the first request Page_Load stores the
''' mode, keys and return address in ViewState and Session, so later postbacks never read the query
''' string again. The RefreshData, DoDataBind and DoFormatPage overrides load the line with its
''' serial-number and colour collections, copy it into the edit boxes and grids, and show the grid
''' for the selected tab. Toolbar, grid and tab handlers save or delete through the business
''' objects' shared methods and then call DoRefreshPage.
''' </summary>
Public Class OrderDetailFormBase__
    Inherits VelreLor.ASPNet.WebForm.CXWebDataForm
    Private Enum CXToolbarButtons : Save : Undo : Print : Back : End Enum

#Region " Web Form Designer Generated Code "

    ''' <summary>
    ''' Edit boxes for the line's fields: DoDataBind fills them from the loaded object and SaveData
    ''' reads them back with typed conversions.
    ''' </summary>
    Protected WithEvents OrderDetail___DiscountX As System.Web.UI.WebControls.TextBox
    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal
    Protected WithEvents MyToolbar As VelreLor.ASPNet.WebControls.CXToolbar
    ''' <summary>
    ''' Tab 0 of tabGrid shows this grid and tab 1 shows dgOrderDetailColor; DoFormatPage sets their
    ''' visibility from the selected index.
    ''' </summary>
    Protected WithEvents dgOrderDetailSN As System.Web.UI.WebControls.DataGrid
    Protected Header As SiteHeader
    Protected WithEvents dgOrderDetailColor As System.Web.UI.WebControls.DataGrid
    Protected WithEvents OrderDetail___UnitPriceX As System.Web.UI.WebControls.TextBox
    Protected WithEvents OrderDetail___QuantityX As System.Web.UI.WebControls.TextBox
    Protected WithEvents OrderDetail___ProductIDX As System.Web.UI.WebControls.DropDownList
    Protected WithEvents OrderDetail___OrderIDX As System.Web.UI.WebControls.TextBox
    Protected WithEvents tabGrid As VelreLor.ASPNet.WebControls.CXTabControl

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
            ' Used for the layout caption in Page_Load and as the lookup name passed to
            ' RefreshAssociatedLookups after a save.
            Return GetType(OrderDetail)
        End Get
    End Property

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bInsert As Boolean
        If Not Page.IsPostBack Then
            ' Toolbar labels come from global resources and are set only on the first request.
            MyToolbar.Buttons("Save").Text = GetGlobalResourceString("Save")
            MyToolbar.Buttons("Undo").Text = GetGlobalResourceString("Undo")
            MyToolbar.Buttons("Print").Text = GetGlobalResourceString("Print")
            MyToolbar.Buttons("Back").Text = GetGlobalResourceString("BackToList")
            'Save Referring page
            ViewState("MyAbsoluteUri") = Request.Url.AbsoluteUri

            'Set the next return page
            Dim ReturnTo As Object
            ' The return address is stored only once per page URL, so later visits to the same URL
            ' keep the first referrer, not a postback of this page.
            ReturnTo = Session(Request.Url.AbsoluteUri)
            If ReturnTo Is Nothing Then
                Dim sReferrer As String = String.Empty
                If Not Request.UrlReferrer Is Nothing Then sReferrer = Request.UrlReferrer.AbsoluteUri
                ' With no referrer, for example when the page is opened from a bookmark, the list
                ' page is used as the return address.
                If sReferrer = String.Empty Then sReferrer = ResolveUrl("OrderDetail.aspx") 'Clicked from a bookmark

                Session(Request.Url.AbsoluteUri) = sReferrer
            End If

            Dim appManager As IApplicationManager = Me.Proxy
            Dim ol As CXObjectLay = Me.Proxy.GetLayout.CXObjectLays(ObjectType.Name)

            PageTitle.Text = ol.CaptionText
            Header.Caption = PageTitle.Text & GetGlobalResourceString("Form")
            ' An icon name such as "order" becomes the tag <img src="../images/order.gif" />; with
            ' no icon the header gets no image.
            If Me.Proxy.GetLayout.GetObjectIcon(ol) <> "" Then
                Header.ImageURL = "<img src=""../images/" & Me.Proxy.GetLayout.GetObjectIcon(ol) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            Try
                Dim sReturnToList As String = Request.Params("ReturnToList")
                ' The text converts as a Visual Basic Boolean, so "True" or "1" gives True, and a
                ' missing or unparsable value falls into the Catch and becomes False.
                bInsert = CType(sReturnToList, Boolean)
            Catch
                bInsert = False
            Finally
                ' The Finally block stores the flag even after a failed conversion, so ViewState
                ' always holds a Boolean that SaveData and the Undo button can read.
                ViewState("__ReturnToList") = bInsert
            End Try

            Try
                Dim sInsert As String = Request.Params("__Insert")
                ' The same variable is reused here, so after this block bInsert holds only the
                ' __Insert flag.
                bInsert = CType(sInsert, Boolean)
            Catch
                bInsert = False
            Finally
                ViewState("__Insert") = bInsert
            End Try
            If bInsert Then
                ' A new line has no saved keys to hang serial numbers or colours on, so the grids
                ' and their tab control stay hidden in insert mode.
                dgOrderDetailSN.Visible = False
                dgOrderDetailColor.Visible = False
                tabGrid.Visible = False
            Else
                ' The record keys are kept as the raw request strings and are converted only where
                ' they are used.
                ViewState("ProductID") = Request.Params("ProductID")
                ViewState("OrderID") = Request.Params("OrderID")
            End If
            DoRefreshPage()
        Else
            ' On a postback the mode comes from ViewState, because the query string may no longer
            ' carry __Insert.
            bInsert = CType(ViewState("__Insert"), Boolean)
        End If

        If bInsert Then
            ' Printing needs a saved record, so the button is hidden on every request in insert
            ' mode.
            MyToolbar.Buttons(CXToolbarButtons.Print).Visible = False
        End If
    End Sub

    'Load data sources and/or variables that will be used in formatting the grids
    Protected Overrides Sub RefreshData(Optional ByVal nLevel As Integer = 0)
        ' In edit mode the line is fetched by two equality filters, ProductID and OrderID, built
        ' from the keys kept in ViewState.
        If Not CType(ViewState("__Insert"), Boolean) Then
            Filters = New CXFilters()
            Dim fltr As New CXRangeFilter
            fltr.ColumnName = "ProductID"
            fltr.Operator = ConditionOperator.Equal
            fltr.Value1 = ViewState("ProductID")
            Filters.Add(fltr)
            fltr = New CXRangeFilter
            fltr.ColumnName = "OrderID"
            fltr.Operator = ConditionOperator.Equal
            fltr.Value1 = ViewState("OrderID")
            Filters.Add(fltr)
            MyBase.RefreshData(1)
            ' Index 0 is read directly, so the filter is expected to match a row.
            Dim obj As OrderDetail = CType(CType(DataSource, IList)(0), OrderDetail)
            ' The child collections are sorted here so that a grid row index points at the same
            ' collection item when the Edit handlers call SaveGridKeys.
            SortCol(obj.OrderDetailSNs)
            SortCol(obj.OrderDetailColors)
        Else
            ' In insert mode a new empty OrderDetail becomes the data source, so DoDataBind still
            ' finds an item at index 0.
            DataSource = NewObjectData(GetType(OrderDetail))
        End If
    End Sub

    'Load data in form controls. Can be called either after changing the position in the grid or after refreshing the data
    Protected Overrides Sub DoDataBind()
        Dim obj As OrderDetail = CType(CType(DataSource, IList)(0), OrderDetail)

        OrderDetail___DiscountX.Text = CStr(obj.Discount)
        OrderDetail___OrderIDX.Text = CStr(obj.OrderID)
        ' SelectedValue must match one of the product list's values, so the list has to be filled
        ' before this line runs.
        OrderDetail___ProductIDX.SelectedValue = CStr(obj.ProductID)
        OrderDetail___QuantityX.Text = CStr(obj.Quantity)
        OrderDetail___UnitPriceX.Text = CStr(obj.UnitPrice)
        ' Paging is turned off so every child row is shown and e.Item.ItemIndex equals the
        ' collection index used by the Edit handlers.
        dgOrderDetailSN.AllowPaging = False
        dgOrderDetailSN.DataSource = obj.OrderDetailSNs
        dgOrderDetailSN.DataBind()
        dgOrderDetailColor.AllowPaging = False
        dgOrderDetailColor.DataSource = obj.OrderDetailColors
        dgOrderDetailColor.DataBind()

    End Sub

    'Set the pager, the format of the grid columns, the visibility of the forms, DDL, tabs, buttons, etc.
    Protected Overrides Sub DoFormatPage()
        Dim nTabIndex As Integer
        ' A request with no parameters at all is sent to the list page instead of being shown.
        If Request.Params.Count = 0 Then
            'In case an .ascx is being used in a page, new MUST be posted from the outside page and a default request is not valid
            Server.Transfer("OrderDetail.aspx")
        End If

        ' Tab changes only matter when the tab control is visible, so in insert mode grid
        ' formatting is skipped.
        If Not tabGrid.Visible Then Return 'This tab control has no grid in a hidden tab so do not format grids under hidden tabs
        nTabIndex = tabGrid.SelectedIndex

        dgOrderDetailSN.Visible = nTabIndex = 0
        AddHandler dgOrderDetailSN.ItemCreated, AddressOf GridItemCreated
        CXGridFormatter.FormatGrid(dgOrderDetailSN, "OrderDetailSN", Proxy, "OrderDetailSN_OrderDetail")
        ' The grid columns are formatted from the layout before the sort marker is shown.
        ShowSorted(dgOrderDetailSN, GetType(OrderDetailSNs))

        dgOrderDetailColor.Visible = nTabIndex = 1
        AddHandler dgOrderDetailColor.ItemCreated, AddressOf GridItemCreated
        CXGridFormatter.FormatGrid(dgOrderDetailColor, "OrderDetailColor", Proxy, "OrderDetailColor_OrderDetail")
        ShowSorted(dgOrderDetailColor, GetType(OrderDetailColors))

    End Sub

    Private Sub SaveData()
        Dim bInsert As Boolean = CType(ViewState("__Insert"), Boolean)
        Dim obj As OrderDetail
        If bInsert Then
            obj = OrderDetailBase_.NewOrderDetail()
        Else
            ' In edit mode the line is reloaded by the keys from ViewState rather than taken from
            ' the bound data, and then overwritten with the edited values.
            obj = OrderDetailBase_.Load(CType(ViewState("ProductID"), Integer), CType(ViewState("OrderID"), Integer), 0)
        End If
        ' Each conversion throws on text that does not fit the type; for example Quantity "12"
        ' becomes Short 12, but a value above 32767 overflows.
        obj.Discount = CSng(OrderDetail___DiscountX.Text)
        obj.OrderID = CInt(OrderDetail___OrderIDX.Text)
        obj.ProductID = CInt(OrderDetail___ProductIDX.SelectedValue)
        obj.Quantity = CShort(OrderDetail___QuantityX.Text)
        obj.UnitPrice = CDec(OrderDetail___UnitPriceX.Text)
        obj.Save()
        ' The page reloads the line by its saved keys, which a changed product or order has changed.
        ViewState("ProductID") = obj.ProductID
        ViewState("OrderID") = obj.OrderID
        ViewState("__Insert") = False

        RefreshAssociatedLookups(ObjectType.Name)
        ' A page opened with ReturnToList goes back to the stored return address after saving;
        ' otherwise it stays and redisplays the line.
        If CBool(ViewState("__ReturnToList")) Then
            Response.Redirect(Session(ViewState("MyAbsoluteUri")))
        Else
            DoRefreshPage()
        End If
    End Sub

    Private Sub MyToolbar_ButtonClick(ByVal sender As Object, ByVal e As VelreLor.ASPNet.WebControls.CXToolbarEventArgs) Handles MyToolbar.ButtonClick
        Select Case e.ButtonID
            Case CXToolbarButtons.Save.ToString
                SaveData()

            Case CXToolbarButtons.Undo.ToString
                ' Undo saves nothing: it either leaves the page or reloads the stored line, which
                ' drops unsaved edits.
                If CBool(ViewState("__ReturnToList")) Then
                    Response.Redirect(Session(ViewState("MyAbsoluteUri")))
                Else
                    DoRefreshPage()
                End If

            Case CXToolbarButtons.Back.ToString
                Response.Redirect(Session(ViewState("MyAbsoluteUri")))

            Case CXToolbarButtons.Print.ToString
                ' The data is reloaded just before the report is built so the PDF shows the stored
                ' line rather than unsaved edits.
                RefreshData()
                Call ARHelper.PdfPrint(Me, "rptOrderDetail.rpx")
        End Select
    End Sub

#Region " Grid Events "

    Private Sub dgOrderDetailSN_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailSN.UpdateCommand
        Dim ht As Hashtable = LoadGridKeys(dgOrderDetailSN)
        Dim obj As OrderDetailSN
        ' With no keys saved by an Edit click the row is treated as new; otherwise the existing
        ' serial number is loaded by its three-part key.
        If ht Is Nothing Then
            obj = OrderDetailSNBase_.NewOrderDetailSN()
        Else
            obj = OrderDetailSNBase_.Load(CStr(ht("SerialNumber")), CInt(ht("ProductID")), CInt(ht("OrderID")), 0)
        End If
        ' The parent keys always come from ViewState, so a child row is always attached to the
        ' line shown on the page.
        obj.OrderID = CInt(ViewState("OrderID"))
        obj.ProductID = CInt(ViewState("ProductID"))
        obj.SerialNumber = CType(e.Item.FindControl("OrderDetailSN___SerialNumberE"), TextBox).Text
        obj.Save()

        dgOrderDetailSN.EditItemIndex = -1
        RefreshAssociatedLookups("OrderDetailSN")
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetailSN_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailSN.EditCommand
        dgOrderDetailSN.EditItemIndex = e.Item.ItemIndex
        DoRefreshPage()
        ' The page is refreshed first so DataSource is current, and the keys of the row being
        ' edited are then saved for the following Update.
        SaveGridKeys(dgOrderDetailSN, CType(CType(DataSource, OrderDetails)(0).OrderDetailSNs(e.Item.ItemIndex), CSLA.BusinessBase))
    End Sub

    Private Sub dgOrderDetailSN_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailSN.CancelCommand
        dgOrderDetailSN.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetailSN_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailSN.DeleteCommand
        ' The keys are read from the row's key text boxes, so the row has to be rendered with
        ' those controls.
        OrderDetailSNBase_.Delete(CType(e.Item.FindControl("OrderDetailSN___SerialNumber___"), TextBox).Text, CInt(CType(e.Item.FindControl("OrderDetailSN___ProductID___"), TextBox).Text), CInt(CType(e.Item.FindControl("OrderDetailSN___OrderID___"), TextBox).Text), 0)

        ' The edit index is cleared so that no row stays in edit mode after it is deleted.
        dgOrderDetailSN.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetailSN_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgOrderDetailSN.SortCommand
        ' The new sort expression is recorded first; the refresh then applies it to the rows and
        ' the header.
        ProcessSortExpression(dgOrderDetailSN, GetType(OrderDetailSNs), e.SortExpression)
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetailColor_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailColor.UpdateCommand
        Dim ht As Hashtable = LoadGridKeys(dgOrderDetailColor)
        Dim obj As OrderDetailColor
        If ht Is Nothing Then
            obj = OrderDetailColorBase_.NewOrderDetailColor()
        Else
            ' A colour row is identified by LineID together with the two parent keys.
            obj = OrderDetailColorBase_.Load(CInt(ht("LineID")), CInt(ht("ProductID")), CInt(ht("OrderID")), 0)
        End If
        obj.OrderID = CInt(ViewState("OrderID"))
        obj.ProductID = CInt(ViewState("ProductID"))
        ' The colour comes from a drop-down and the quantity from a text box, and CInt throws on
        ' non-numeric text.
        obj.Color = CType(e.Item.FindControl("OrderDetailColor___ColorE"), DropDownList).SelectedValue
        obj.Qty = CInt(CType(e.Item.FindControl("OrderDetailColor___QtyE"), TextBox).Text)
        obj.Save()

        dgOrderDetailColor.EditItemIndex = -1
        RefreshAssociatedLookups("OrderDetailColor")
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetailColor_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailColor.EditCommand
        dgOrderDetailColor.EditItemIndex = e.Item.ItemIndex
        DoRefreshPage()
        ' As with serial numbers, the selected child row's keys are saved after the refresh for
        ' use by the Update handler.
        SaveGridKeys(dgOrderDetailColor, CType(CType(DataSource, OrderDetails)(0).OrderDetailColors(e.Item.ItemIndex), CSLA.BusinessBase))
    End Sub

    Private Sub dgOrderDetailColor_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailColor.CancelCommand
        dgOrderDetailColor.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetailColor_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetailColor.DeleteCommand
        OrderDetailColorBase_.Delete(CInt(CType(e.Item.FindControl("OrderDetailColor___LineID___"), TextBox).Text), CInt(CType(e.Item.FindControl("OrderDetailColor___ProductID___"), TextBox).Text), CInt(CType(e.Item.FindControl("OrderDetailColor___OrderID___"), TextBox).Text), 0)

        dgOrderDetailColor.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetailColor_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgOrderDetailColor.SortCommand
        ProcessSortExpression(dgOrderDetailColor, GetType(OrderDetailColors), e.SortExpression)
        DoRefreshPage()
    End Sub

#End Region

#Region " Tab Control Events "

    Private Sub tabGrid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabGrid.SelectedIndexChanged
        ' The refresh lets DoFormatPage show the grid that belongs to the newly selected tab.
        DoRefreshPage()
    End Sub

#End Region

End Class
