Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.ASPNet.WebForm
Imports VelreLor.ASPNet.WebControls
Imports System.Web

''' <summary>
''' Web form for one Shipper. It loads the record named by ShipperID in the query string, or builds
''' a blank one when __Insert is true, and keeps the mode and key in ViewState so that Save, Undo
''' and Print postbacks act on the same record.
''' </summary>
Public Class ShipperFormBase__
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
            Return GetType(NorthWindCX.BusinessObject.Shipper)
        End Get
    End Property

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bInsert, bReturnToList As Boolean

        If Not Page.IsPostBack Then
            MyToolbar.Buttons.Item("Save").Text = CXWebFormBase.GetGlobalResourceString("Save")
            MyToolbar.Buttons.Item("Undo").Text = CXWebFormBase.GetGlobalResourceString("Undo")
            MyToolbar.Buttons.Item("Print").Text = CXWebFormBase.GetGlobalResourceString("Print")
            MyToolbar.Buttons.Item("Back").Text = CXWebFormBase.GetGlobalResourceString("BackToList")

            ' This URI is the Session key for the return URL, so Save, Undo and Back read it from
            ' ViewState on postback to find where to go.
            ViewState("MyAbsoluteUri") = Request.Url.AbsoluteUri

            ' The return URL is recorded only the first time this exact URI, query string
            ' included, is seen in the session. For example, the list opens
            ' ShipperForm.aspx?ShipperID=3, and later reloads of that URI keep pointing back to
            ' the list.
            Dim objReturnTo As Object = Session.Item(Request.Url.AbsoluteUri)
            If objReturnTo Is Nothing Then
                Dim strUrlReturnTo As String = String.Empty
                ' A referrer from another host, compared case-insensitively, is ignored, and the
                ' shipper list is used instead.
                If Not Request.UrlReferrer Is Nothing AndAlso String.Compare(Request.UrlReferrer.Host, Request.Url.Host, True) = 0 Then
                    strUrlReturnTo = Request.UrlReferrer.AbsoluteUri
                End If
                If strUrlReturnTo = String.Empty Then
                    strUrlReturnTo = ResolveUrl("Shipper.aspx")
                End If
                Session.Item(Request.Url.AbsoluteUri) = strUrlReturnTo
            End If

            Dim objAppManager As VelreLor.UserInterface.Layout.IApplicationManager = Proxy
            Dim oLay As VelreLor.UserInterface.Layout.CXObjectLay
            oLay = Proxy.GetLayout.CXObjectLays(ObjectType.Name)
            PageTitle.Text = oLay.CaptionText()

            Header.Caption = PageTitle.Text & CXWebFormBase.GetGlobalResourceString("Form")

            If Proxy.GetLayout.GetObjectIcon(oLay) <> "" Then
                Header.ImageURL = "<img src=""../images/" & Proxy.GetLayout.GetObjectIcon(oLay) & ".gif"" />"
            Else
                Header.ImageURL = ""
            End If

            ' CBool accepts values such as "True" or "1". Anything it cannot convert falls back to
            ' False, and Finally stores the result either way.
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

            ' In insert mode no key is stored, and RefreshData builds a new object instead of
            ' filtering.
            If Not bInsert Then
                ViewState("ShipperID") = Request.Params("ShipperID")
            End If
            DoRefreshPage()
        Else
            bInsert = CBool(ViewState("__Insert"))
        End If

        ' This runs on postbacks too, because insert mode is read back from ViewState. The toolbar
        ' button at index 2 is hidden whenever a new record is being created.
        If bInsert Then
            MyToolbar.Buttons.Item(2).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This loads exactly one shipper with an equality filter on the ShipperID kept in ViewState,
    ''' and passes level 1 to the base load. In insert mode, DataSource becomes a fresh unsaved
    ''' Shipper.
    ''' </summary>
    Protected Overrides Sub RefreshData(Optional ByVal nLevel As Integer = 0)
        If Not CBool(ViewState("__Insert")) Then

            'Construimos la lista de Filtros necesaria para cargar el objeto
            Filters = New CXFilters

            Dim oRangeFilter As New CXRangeFilter
            oRangeFilter.ColumnName = "ShipperID"
            oRangeFilter.Operator = VelreLor.BusinessObject.Filters.ConditionOperator.cxEqual
            oRangeFilter.Value1 = ViewState("ShipperID")
            Filters.Add(oRangeFilter)
            MyBase.RefreshData(1)
        Else
            DataSource = NewObjectData(GetType(NorthWindCX.BusinessObject.Shipper))
        End If
    End Sub

    'This method is called before all form objects are data-bound, so it allows set up all additional steps required for your form
    Protected Overrides Sub DoDataBind()
        ' This takes the first element of DataSource as a list, so an empty result, such as an
        ' unknown ShipperID, makes the index fail.
        Dim oShipper As NorthWindCX.BusinessObject.Shipper = DirectCast(DirectCast(DataSource, IList)(0), NorthWindCX.BusinessObject.Shipper)
        With oShipper
            Shipper___CompanyNameX.Text = .CompanyName
            Shipper___PhoneX.Text = .Phone
            Shipper___ShipperIDX.Text = CStr(.ShipperID)
        End With
    End Sub

    Protected Overrides Sub DoFormatPage()
        ' A request that carries no parameters at all is sent on to the shipper list instead of
        ' showing the form.
        If Me.Request.QueryString.Count = 0 AndAlso Me.Request.Form.Count = 0 Then
            Server.Transfer("Shipper.aspx")
            Return
        End If
    End Sub

    ''' <summary>
    ''' Saving reloads the record by its key, or creates a new one, rather than reusing DataSource.
    ''' It then copies the two editable boxes onto it and never writes the ShipperID box back.
    ''' </summary>
    Private Sub SaveData()

        Dim bInsert As Boolean = CBool(ViewState("__Insert"))

        Dim oShipper As NorthWindCX.BusinessObject.Shipper
        If bInsert Then
            oShipper = NorthWindCX.BusinessObject.ShipperBase_.NewShipper
        Else
            oShipper = NorthWindCX.BusinessObject.ShipperBase_.Load(CInt(ViewState("ShipperID")), 0)
        End If

        With oShipper
            .CompanyName = Shipper___CompanyNameX.Text
            .Phone = Shipper___PhoneX.Text
            .Save()
            If bInsert Then
                ViewState("__Insert") = False
                ViewState("ShipperID") = CStr(.ShipperID)
            End If
        End With
        ' This runs only if Save returned without throwing, and so does the navigation below.
        MyBase.RefreshAssociatedLookups(ObjectType.Name)
        ' When the form was opened with ReturnToList, the user goes back to the stored return URL;
        ' otherwise the form redisplays the record.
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
                If DirectCast(ViewState("__ReturnToList"), Boolean) Then
                    Response.Redirect(CStr(Session(ViewState("MyAbsoluteUri"))))
                Else
                    DoRefreshPage()
                End If
            Case "Back"
                Response.Redirect(CStr(Session(ViewState("MyAbsoluteUri"))))
            Case "Print"
                ' Print reloads DataSource before the report helper renders rptShipper.rpx for
                ' this page.
                RefreshData(0)
                ARHelper.PdfPrint(Me, "rptShipper.rpx")
        End Select
    End Sub

End Class

Public Class ShipperForm
    Inherits ShipperFormBase__
End Class
