''' <summary>
''' The title bar every page shows: the page's icon (a whole img tag, written as it is) and its
''' caption, with links home and to sign out. Both values live in view state, because the pages
''' set them on the first request only.
''' </summary>
Public Class SiteHeader
    Inherits System.Web.UI.UserControl

    Protected WithEvents HeaderImage As System.Web.UI.WebControls.Literal
    Protected WithEvents HeaderCaption As System.Web.UI.WebControls.Literal
    Protected WithEvents HomeLink As System.Web.UI.WebControls.HyperLink
    Protected WithEvents SignOut As System.Web.UI.WebControls.LinkButton

    Public Property Caption() As String
        Get
            Return CStr(ViewState("Caption"))
        End Get
        Set(ByVal Value As String)
            ViewState("Caption") = Value
        End Set
    End Property

    Public Property ImageURL() As String
        Get
            Return CStr(ViewState("ImageURL"))
        End Get
        Set(ByVal Value As String)
            ViewState("ImageURL") = Value
        End Set
    End Property

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HomeLink.NavigateUrl = VelreLor.Configuration.ConfigurationSettings.AppSettings("Root") & "/DefaultPage.aspx"
        SignOut.Visible = Context.User IsNot Nothing AndAlso Context.User.Identity.IsAuthenticated
    End Sub

    Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
        MyBase.OnPreRender(e)
        HeaderImage.Text = ImageURL
        HeaderCaption.Text = Server.HtmlEncode(Caption)
    End Sub

    Private Sub SignOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SignOut.Click
        Session.Remove("CX-Principal")
        Session.Abandon()
        System.Web.Security.FormsAuthentication.SignOut()
        System.Web.Security.FormsAuthentication.RedirectToLoginPage()
    End Sub

End Class
