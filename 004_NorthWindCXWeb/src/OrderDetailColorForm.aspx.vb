' The three key parts go from the request into view state as strings. RefreshData turns them into
' three equality filters, and SaveData passes them as the first three arguments of Load. Unlike
' the single-key forms, SaveData writes all three back after every save, not only after an insert.
' Page_Load does its setup on the first request only, covering the captions, the return address
' kept in Session under this page's URL, and the ReturnToList and __Insert flags; postbacks rely
' on view state alone.
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.ASPNet.WebControls

''' <summary>
''' One order-detail colour line, chosen by the LineID, ProductID and OrderID request parameters or started blank with __Insert: Save, Undo, Print and Back, the same as the other record forms.
''' </summary>
Public Class OrderDetailColorFormBase__
    Inherits VelreLor.ASPNet.WebForm.CXWebDataForm

    ''' <summary>
    ''' DoDataBind writes every box, but SaveData never reads back OrderDetailColor___LineIDX. A
    ''' save can therefore move a line to another order or product but never to another LineID.
    ''' </summary>
    Protected WithEvents OrderDetailColor___LineIDX As System.Web.UI.WebControls.TextBox
    Protected WithEvents OrderDetailColor___OrderIDX As System.Web.UI.WebControls.TextBox
    Protected WithEvents OrderDetailColor___ProductIDX As System.Web.UI.WebControls.TextBox
    Protected WithEvents OrderDetailColor___QtyX As System.Web.UI.WebControls.TextBox
    Protected WithEvents OrderDetailColor___ColorX As System.Web.UI.WebControls.DropDownList
    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal
    Protected WithEvents MyToolbar As VelreLor.ASPNet.WebControls.CXToolbar
    Protected Header As SiteHeader

    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(NorthWindCX.BusinessObject.OrderDetailColor)
        End Get
    End Property

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bInsert, bReturnToList As Boolean

        If Not Page.IsPostBack Then
            MyToolbar.Buttons.Item("Save").Text = CXWebFormBase.GetGlobalResourceString("Save")
            MyToolbar.Buttons.Item("Undo").Text = CXWebFormBase.GetGlobalResourceString("Undo")
            MyToolbar.Buttons.Item("Print").Text = CXWebFormBase.GetGlobalResourceString("Print")
            MyToolbar.Buttons.Item("Back").Text = CXWebFormBase.GetGlobalResourceString("BackToList")

            ViewState("MyAbsoluteUri") = Request.Url.AbsoluteUri
            ' The return address is stored once per exact URL, query included, for the session. A
            ' second visit to the same URL keeps the first address.
            If Session.Item(Request.Url.AbsoluteUri) Is Nothing Then
                Dim strUrlReturnTo As String = String.Empty
                ' Only a referrer on the same host, compared without regard to case, counts.
                ' Otherwise the OrderDetailColor list page is used.
                If Not Request.UrlReferrer Is Nothing AndAlso String.Compare(Request.UrlReferrer.Host, Request.Url.Host, True) = 0 Then
                    strUrlReturnTo = Request.UrlReferrer.AbsoluteUri
                End If
                If strUrlReturnTo = String.Empty Then
                    strUrlReturnTo = ResolveUrl("OrderDetailColor.aspx")
                End If
                Session.Item(Request.Url.AbsoluteUri) = strUrlReturnTo
            End If

            Dim oLay As VelreLor.UserInterface.Layout.CXObjectLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)
            PageTitle.Text = oLay.CaptionText()
            Header.Caption = PageTitle.Text & CXWebFormBase.GetGlobalResourceString("Form")
            If Proxy.GetLayout.GetObjectIcon(oLay) <> "" Then
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(oLay) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            ' A missing or unreadable value ends as False through the Catch, and the Finally
            ' always stores a Boolean.
            Try
                bReturnToList = CBool(Request.Params("ReturnToList"))
            Catch
                bReturnToList = False
            Finally
                ViewState("__ReturnToList") = bReturnToList
            End Try

            Try
                bInsert = CBool(Request.Params("__Insert"))
            Catch
                bInsert = False
            Finally
                ViewState("__Insert") = bInsert
            End Try

            ' A missing part is stored as Nothing, and CInt in SaveData turns Nothing into 0.
            If Not bInsert Then
                ViewState("LineID") = Request.Params("LineID")
                ViewState("ProductID") = Request.Params("ProductID")
                ViewState("OrderID") = Request.Params("OrderID")
            End If
            DoRefreshPage()
        Else
            bInsert = CBool(ViewState("__Insert"))
        End If

        ' A new record has nothing to print yet.
        If bInsert Then
            ' The button is picked by its position in the toolbar, not by name.
            MyToolbar.Buttons.Item(2).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' One equality filter is built per key part, in the same order as the arguments of Load. The
    ''' nLevel argument is ignored, and the base always gets 1.
    ''' </summary>
    Protected Overrides Sub RefreshData(Optional ByVal nLevel As Integer = 0)
        If Not CBool(ViewState("__Insert")) Then
            Filters = New CXFilters
            Dim oRangeFilter As CXRangeFilter
            oRangeFilter = New CXRangeFilter
            oRangeFilter.ColumnName = "LineID"
            oRangeFilter.Operator = ConditionOperator.Equal
            oRangeFilter.Value1 = ViewState("LineID")
            Filters.Add(oRangeFilter)
            oRangeFilter = New CXRangeFilter
            oRangeFilter.ColumnName = "ProductID"
            oRangeFilter.Operator = ConditionOperator.Equal
            oRangeFilter.Value1 = ViewState("ProductID")
            Filters.Add(oRangeFilter)
            oRangeFilter = New CXRangeFilter
            oRangeFilter.ColumnName = "OrderID"
            oRangeFilter.Operator = ConditionOperator.Equal
            oRangeFilter.Value1 = ViewState("OrderID")
            Filters.Add(oRangeFilter)
            MyBase.RefreshData(1)
        Else
            DataSource = NewObjectData(GetType(NorthWindCX.BusinessObject.OrderDetailColor))
        End If
    End Sub

    Protected Overrides Sub DoDataBind()
        ' Only the first item of DataSource is shown, so the list must hold at least one. Color is
        ' matched to a drop-down item by its string value.
        Dim oOrderDetailColor As NorthWindCX.BusinessObject.OrderDetailColor = DirectCast(DirectCast(DataSource, IList)(0), NorthWindCX.BusinessObject.OrderDetailColor)
        With oOrderDetailColor
            OrderDetailColor___LineIDX.Text = CStr(.LineID)
            OrderDetailColor___OrderIDX.Text = CStr(.OrderID)
            OrderDetailColor___ProductIDX.Text = CStr(.ProductID)
            OrderDetailColor___QtyX.Text = CStr(.Qty)
            OrderDetailColor___ColorX.SelectedValue = .Color
        End With
    End Sub

    Private Sub SaveData()
        Dim oOrderDetailColor As NorthWindCX.BusinessObject.OrderDetailColor
        If CBool(ViewState("__Insert")) Then
            oOrderDetailColor = NorthWindCX.BusinessObject.OrderDetailColor.NewOrderDetailColor()
        Else
            ' Load takes the parts in the order LineID, ProductID, OrderID, followed by 0.
            oOrderDetailColor = NorthWindCX.BusinessObject.OrderDetailColor.Load(CInt(ViewState("LineID")), CInt(ViewState("ProductID")), CInt(ViewState("OrderID")), 0)
        End If

        With oOrderDetailColor
            ' CInt throws on empty or non-numeric text in any of these three boxes before Save is
            ' reached, so nothing is written. For example, a Qty of "2x" stops the save.
            .OrderID = CInt(OrderDetailColor___OrderIDX.Text)
            .ProductID = CInt(OrderDetailColor___ProductIDX.Text)
            .Qty = CInt(OrderDetailColor___QtyX.Text)
            .Color = OrderDetailColor___ColorX.SelectedValue
            .Save()
            ' The page reloads the colour by its saved keys, which a changed product or order has changed.
            ViewState("LineID") = .LineID
            ViewState("ProductID") = .ProductID
            ViewState("OrderID") = .OrderID
            ' The flag is cleared whether or not this save was an insert.
            ViewState("__Insert") = False
        End With
        MyBase.RefreshAssociatedLookups(ObjectType.Name)
        ' View state gives this page's URL, and Session maps it to the return address stored on
        ' the first visit.
        If DirectCast(ViewState("__ReturnToList"), Boolean) Then
            Response.Redirect(CStr(Session(ViewState("MyAbsoluteUri"))))
        Else
            DoRefreshPage()
        End If
    End Sub

    Private Sub MyToolbar_ButtonClick(ByVal sender As Object, ByVal e As VelreLor.ASPNet.WebControls.CXToolbarEventArgs) Handles MyToolbar.ButtonClick
        Select Case e.ButtonID
            Case "Save"
                SaveData()
            Case "Undo"
                ' Undo writes nothing. It leaves for the return address or reloads from the stored
                ' keys.
                If DirectCast(ViewState("__ReturnToList"), Boolean) Then
                    Response.Redirect(CStr(Session(ViewState("MyAbsoluteUri"))))
                Else
                    DoRefreshPage()
                End If
            Case "Back"
                Response.Redirect(CStr(Session(ViewState("MyAbsoluteUri"))))
            Case "Print"
                ' DataSource is refilled from the three stored keys before ARHelper.PdfPrint gets
                ' this page and the template name.
                RefreshData(0)
                ARHelper.PdfPrint(Me, "rptOrderDetailColor.rpx")
        End Select
    End Sub

End Class

''' <summary>
''' The class the page's markup names; all of its behaviour is in OrderDetailColorFormBase__.
''' </summary>
Public Class OrderDetailColorForm
    Inherits OrderDetailColorFormBase__
End Class
