Imports System.Web
Imports System.Web.SessionState
Imports System.Security.Principal
Imports System.Threading
Imports System.Web.Security
Imports VelreLor.Configuration

Public Class [Global]
    Inherits System.Web.HttpApplication

#Region " Component Designer Generated Code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    
    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request once session state is available, so the principal saved in the session
    ''' at sign-in can be put back on both the thread and the HTTP context before the page runs.
    ''' </summary>
    Private Sub Global_AcquireRequestState(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.PostAcquireRequestState
        If Context.Session Is Nothing Then Return ' requests served without session state

        If Not Session("CX-Principal") Is Nothing Then
            System.Threading.Thread.CurrentPrincipal = CType(Session("CX-Principal"), System.Security.Principal.IPrincipal)
            HttpContext.Current.User = CType(Session("CX-Principal"), System.Security.Principal.IPrincipal)
        Else
            ' There is no saved principal, but the thread identity is still authenticated: the
            ' forms sign-in is dropped and the request is transferred to the login page, whose
            ' path is built from the Root application setting.
            If System.Threading.Thread.CurrentPrincipal.Identity.IsAuthenticated Then
                FormsAuthentication.SignOut()
                Server.Transfer(ConfigurationSettings.AppSettings("Root") & "\WebModules\Accounts\Login.aspx")
            End If
        End If
    End Sub

End Class
