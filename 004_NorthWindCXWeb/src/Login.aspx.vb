Imports System.Web.Security
Imports VelreLor.BusinessObject.Security

''' <summary>
''' The sign-in page Global transfers to (Root\WebModules\Accounts\Login.aspx). It signs in through
''' CXBusinessPrincipal.Login and keeps the principal in Session("CX-Principal"), where Global
''' reads it back on every later request.
''' </summary>
Public Class LoginPage
    Inherits System.Web.UI.Page

    Protected UserName As System.Web.UI.WebControls.TextBox
    Protected Password As System.Web.UI.WebControls.TextBox
    Protected WithEvents SignIn As System.Web.UI.WebControls.Button
    Protected Message As System.Web.UI.WebControls.Literal
    Protected Header As SiteHeader

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Header.Caption = "Sign in"
    End Sub

    Private Sub SignIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SignIn.Click
        Dim ok As Boolean
        Try
            CXBusinessPrincipal.Login(UserName.Text, Password.Text)
            ok = System.Threading.Thread.CurrentPrincipal.Identity.IsAuthenticated
        Catch ex As Exception
            ok = False
        End Try

        If ok Then
            Session("CX-Principal") = System.Threading.Thread.CurrentPrincipal
            If Request.QueryString("ReturnUrl") Is Nothing Then
                ' Signed in from the page itself: Mono's forms authentication ignores defaultUrl.
                FormsAuthentication.SetAuthCookie(UserName.Text, False)
                Response.Redirect("~/DefaultPage.aspx", False)
            Else
                FormsAuthentication.RedirectFromLoginPage(UserName.Text, False)
            End If
        Else
            Session.Remove("CX-Principal")
            Message.Text = "Sign-in failed: wrong user name or password."
        End If
    End Sub

End Class
