' Displays, edits and inserts a single Order, with its OrderDetail rows in an editable grid. On
' the first request, Page_Load stores the query parameters (__Insert, ReturnToList, OrderID) in
' ViewState and records a return URL in Session, keyed by this page's own absolute URI. It then
' calls DoRefreshPage. The RefreshData, DoDataBind and DoFormatPage overrides load the order, copy
' it into the controls and format the grid. Toolbar and grid handlers read and change the same
' ViewState keys, save or delete through the business objects, and then refresh the page again.
Option Strict Off
Option Explicit On 
Imports System

Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject

Imports NorthWindCX.BusinessObject
Imports VelreLor.ASPNet.WebForm
Imports VelreLor.ASPNet.WebControls

Partial Class OrderFormBase__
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
    ''' The type's Name ("Order") is the key used for the layout lookup in Page_Load and for
    ''' RefreshAssociatedLookups after a save.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(NorthWindCX.BusinessObject.Order)
        End Get
    End Property

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bInserting As Boolean
        If Not Page.IsPostBack Then
            MyToolbar.Buttons("Save").Text = GetGlobalResourceString("Save")
            MyToolbar.Buttons("Undo").Text = GetGlobalResourceString("Undo")
            MyToolbar.Buttons("Print").Text = GetGlobalResourceString("Print")
            MyToolbar.Buttons("Back").Text = GetGlobalResourceString("BackToList")

            ' The URI of the first request is kept so that later postbacks can find the Session
            ' entry holding the return URL, which is read by the Save, Undo and Back paths.
            ViewState("MyAbsoluteUri") = Request.Url.AbsoluteUri
            Dim di As Object = Session.Item(Request.Url.AbsoluteUri)
            ' Only the first visit to this exact URI records a return URL, so reloading the same
            ' URI keeps the original one. If there is no referrer, the list page Order.aspx is
            ' used instead.
            If di Is Nothing Then
                ' si e' la prima chiamata della form, registriamo il precedente URL
                Dim UrlStr As String = String.Empty
                If Not Me.Request.UrlReferrer Is Nothing Then
                    UrlStr = Me.Request.UrlReferrer.AbsoluteUri
                End If
                If UrlStr = String.Empty Then
                    UrlStr = ResolveUrl("Order.aspx")
                End If
                Session.Item(Request.Url.AbsoluteUri) = UrlStr
            End If

            Dim app As IApplicationManager = Proxy
            Dim objLay As CXObjectLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)
            PageTitle.Text = objLay.CaptionText

            Header.Caption = PageTitle.Text & GetGlobalResourceString("Form")

            'imposto l'icona del titolo della pagina
            If Proxy.GetLayout.GetObjectIcon(objLay) <> "" Then
                ' ImageURL receives a whole img tag, not a bare URL: the icon name plus ".gif"
                ' under ../images.
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(objLay) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            ' bInserting is reused here only as a temporary for ReturnToList. A missing parameter
            ' converts to False, and a value that cannot convert throws and is caught, which also
            ' gives False.
            Try
                bInserting = CType(Request.Params("ReturnToList"), Boolean)
            Catch
                bInserting = False
            Finally
                ViewState("__ReturnToList") = bInserting
            End Try

            Try
                bInserting = CType(Request.Params("__Insert"), Boolean)
            Catch
                bInserting = False
            Finally
                ViewState("__Insert") = bInserting
            End Try

            ' In insert mode there is no OrderID yet, so the detail grid and its tab are hidden.
            ' DoFormatPage then returns early because tabGrid is not visible.
            If bInserting Then
                ' nell'inserimento non voglio vedere gridnieri
                dgOrderDetail.Visible = False
                tabGrid.Visible = False
            Else
                'ci deve essere 'ObjectID    (da parametro)
                ViewState("OrderID") = Request.Params("OrderID")
            End If
            DoRefreshPage()
        Else
            ' On postbacks the mode comes from ViewState. SaveData sets it to False after a
            ' successful insert.
            bInserting = CBool(ViewState("__Insert"))
        End If

        ' il toolbar del dettaglio non si vede in inserimento
        If bInserting Then
            ' Hides the toolbar button at index 2 whenever the page is inserting.
            MyToolbar.Buttons(2).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' nLevel is not used. In query mode a single equality filter on the stored OrderID is built
    ''' and the base load runs with level 1.
    ''' </summary>
    Protected Overloads Overrides Sub RefreshData(Optional ByVal nLevel As Integer = 0)
        If Not CBool(ViewState("__Insert")) Then
            ' in Query mode
            Filters = New CXFilters
            Dim objFilter As New CXRangeFilter
            objFilter.ColumnName = "OrderID"
            objFilter.Operator = ConditionOperator.Equals
            objFilter.Value1 = ViewState("OrderID")
            Filters.Add(objFilter)

            MyBase.RefreshData(1)

            ' ordine dei record
            Dim objOrder As Order = CType(DataSource(0), Order)
            SortCol(objOrder.OrderDetails)
        Else
            ' inserting
            DataSource = NewObjectData(GetType(NorthWindCX.BusinessObject.Order))
        End If
    End Sub

    Protected Overrides Sub DoDataBind()
        Dim objOrder As Order = CType(DataSource(0), Order)

        Order___EmployeeIDX.SelectedValue = objOrder.EmployeeID
        Order___OrderDateX.SelectedDate = objOrder.OrderDate
        Order___RequiredDateX.SelectedDate = objOrder.RequiredDate
        Order___ShipCityX.Text = objOrder.ShipCity
        Order___ShipNameX.Text = objOrder.ShipName
        Order___ShipViaX.SelectedValue = objOrder.ShipVia
        Order___ShipRegionX.Text = objOrder.ShipRegion
        Order___OrderIDX.Text = objOrder.OrderID
        Order___CustomerIDX.SelectedValue = objOrder.CustomerID
        ' The shipped date is shown through ShippedDateText, and SaveData writes the text back to
        ' ShippedDate.
        Order___ShippedDateX.Text = objOrder.ShippedDateText
        Order___FreightX.Text = objOrder.Freight
        Order___ShipPostalCodeX.Text = objOrder.ShipPostalCode
        Order___ShipCountryX.Text = objOrder.ShipCountry
        Order___ShipAddressX.Text = objOrder.ShipAddress

        'datagrid
        dgOrderDetail.AllowPaging = False
        ' Paging is off, so row indexes in the grid line up with indexes into OrderDetails, which
        ' the edit handler relies on.
        dgOrderDetail.DataSource = objOrder.OrderDetails
        dgOrderDetail.DataBind()
    End Sub

    Protected Overrides Sub DoFormatPage()
        ' __Insert and OrderID both arrive in the query string, so a request with no query
        ' parameters cannot select a mode and is sent to the list page.
        If Request.QueryString.Count = 0 Then
            ' la pagina è chiamata senza parametro, non so cosa fare e ritorno alla form home
            Server.Transfer( _
            "Order.aspx")
            Return
        End If

        If Not tabGrid.Visible Then
            Return
        End If

        ' Only tab 0 shows the detail grid; any other selected tab hides it.
        Dim nTabIndex As Integer = tabGrid.SelectedIndex

        dgOrderDetail.Visible = (nTabIndex = 0)
        AddHandler dgOrderDetail.ItemCreated, AddressOf Me.GridItemCreated
        CXGridFormatter.FormatGrid(dgOrderDetail, "OrderDetail", Proxy, "OrderDetail_Order")
        ShowSorted(dgOrderDetail, GetType(NorthWindCX.BusinessObject.OrderDetails))
    End Sub

    ' save data - modify or insert
    Private Sub SaveData()
        ' Existing orders are reloaded by OrderID so that unedited fields keep their stored
        ' values. CInt and CDec throw if a field such as Freight is empty or not numeric, before
        ' Save is reached.
        Dim bInserting As Boolean = CBool(ViewState("__Insert"))
        Dim objOrder As Order
        If bInserting Then
            objOrder = NorthWindCX.BusinessObject.Order.NewOrder
        Else
            objOrder = NorthWindCX.BusinessObject.Order.Load(CType(ViewState("OrderID"), Integer), 0)
        End If

        objOrder.EmployeeID = CInt(Order___EmployeeIDX.SelectedValue)
        objOrder.OrderDate = Order___OrderDateX.SelectedDate
        objOrder.RequiredDate = Order___RequiredDateX.SelectedDate
        objOrder.ShipCity = Order___ShipCityX.Text
        objOrder.ShipName = Order___ShipNameX.Text
        objOrder.ShipVia = CInt(Order___ShipViaX.SelectedValue)
        objOrder.CustomerID = Order___CustomerIDX.SelectedValue
        objOrder.ShippedDate = Order___ShippedDateX.Text
        objOrder.Freight = CDec(Order___FreightX.Text)
        objOrder.ShipPostalCode = Order___ShipPostalCodeX.Text
        objOrder.ShipCountry = Order___ShipCountryX.Text
        objOrder.ShipAddress = Order___ShipAddressX.Text
        objOrder.Save()

        ' After an insert, the new OrderID is kept and the mode switched off, so a second Save
        ' updates this record instead of inserting a duplicate.
        If bInserting Then
            ViewState("OrderID") = objOrder.OrderID
            ViewState("__Insert") = False
        End If

        ' aggiorno dati in elenco lookup
        MyBase.RefreshAssociatedLookups(ObjectType.Name)

        ' When opened with ReturnToList, a save leaves for the recorded URL; otherwise the form
        ' reloads from the saved data.
        If CBool(ViewState("__ReturnToList")) Then
            Response.Redirect(Session.Item(ViewState("MyAbsoluteUri")))
        Else
            DoRefreshPage()
        End If
    End Sub

    Private Sub MyToolbar_ButtonClick(ByVal sender As Object, ByVal e As VelreLor.ASPNet.WebControls.CXToolbarEventArgs) Handles MyToolbar.ButtonClick
        ' ButtonID is matched by name, unlike the index used to hide a button in Page_Load.
        Select Case e.ButtonID
            Case "Save"
                SaveData()
            Case "Undo"
                If CBool(ViewState("__ReturnToList")) Then
                    Response.Redirect(Session.Item(ViewState("MyAbsoluteUri")))
                Else
                    DoRefreshPage()
                End If
            Case "Back"
                Response.Redirect(Session.Item(ViewState("MyAbsoluteUri")))
            Case "Print"
                ' Data is reloaded before printing so the PDF report works from the current order.
                RefreshData()
                ARHelper.PdfPrint(Me, "rptOrder.rpx")
        End Select
    End Sub

    Private Sub dgOrderDetail_UpdateCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetail.UpdateCommand
        ' The keys come from SaveGridKeys in the edit handler. Nothing means no row was put into
        ' edit with saved keys, so a new detail is created.
        Dim ValoriChiave As Hashtable = LoadGridKeys(dgOrderDetail)
        Dim objOrderDetail As OrderDetail
        If ValoriChiave Is Nothing Then
            ' inserting
            objOrderDetail = OrderDetail.NewOrderDetail
        Else
            ' provo a caricare il record
            objOrderDetail = OrderDetail.Load(CType(ValoriChiave("ProductID"), Integer), _
                        CType(ValoriChiave("OrderID"), Integer), 0)

        End If

        ' OrderID is always taken from the page, which ties every saved detail to the order being
        ' shown.
        objOrderDetail.OrderID = CInt(ViewState("OrderID"))
        objOrderDetail.Discount = CSng(CType(e.Item.FindControl("OrderDetail___DiscountE"), TextBox).Text)
        objOrderDetail.ProductID = CInt(CType(e.Item.FindControl("OrderDetail___ProductIDE"), System.Web.UI.WebControls.DropDownList).SelectedValue)
        objOrderDetail.Quantity = CShort(CType(e.Item.FindControl("OrderDetail___QuantityE"), TextBox).Text)
        objOrderDetail.UnitPrice = CDec(CType(e.Item.FindControl("OrderDetail___UnitPriceE"), TextBox).Text)
        objOrderDetail.Save()

        ' termino modalità editazione
        dgOrderDetail.EditItemIndex = -1

        ' aggiorno dati in elenco lookup 'cascade
        RefreshAssociatedLookups("OrderDetail")

        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetail_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetail.EditCommand
        dgOrderDetail.EditItemIndex = e.Item.ItemIndex
        DoRefreshPage()
        ' Keys are saved after DoRefreshPage so that DataSource holds the freshly loaded order.
        ' The row's ItemIndex picks the matching detail, which depends on paging being off.
        SaveGridKeys(dgOrderDetail, CType(CType(DataSource, NorthWindCX.BusinessObject.Orders)(0).OrderDetails(e.Item.ItemIndex), CSLA.BusinessBase))
    End Sub

    Private Sub dgOrderDetail_CancelCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetail.CancelCommand
        dgOrderDetail.EditItemIndex = -1
        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetail_DeleteCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgOrderDetail.DeleteCommand
        ' Delete takes its ProductID and OrderID keys from hidden text boxes in the clicked row,
        ' not from the saved grid keys.
        OrderDetail.Delete(CType(CType(e.Item.FindControl("OrderDetail___ProductID___"), TextBox).Text, Integer), CType(CType(e.Item.FindControl("OrderDetail___OrderID___"), TextBox).Text, Integer), 0)
        dgOrderDetail.EditItemIndex = -1

        DoRefreshPage()
    End Sub

    Private Sub dgOrderDetail_SortCommand(ByVal source As System.Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgOrderDetail.SortCommand
        ' The sort expression is handed to the base form, and DoRefreshPage applies it through
        ' SortCol and ShowSorted.
        ProcessSortExpression(dgOrderDetail, GetType(NorthWindCX.BusinessObject.OrderDetails), e.SortExpression)

        DoRefreshPage()
    End Sub

    Private Sub tabGrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabGrid.SelectedIndexChanged
        ' Switching tabs rebuilds the page so DoFormatPage can show or hide the grid for the new
        ' index.
        DoRefreshPage()
    End Sub

End Class
