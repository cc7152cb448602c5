Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class ShowError
    Inherits System.Web.UI.Page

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

#Region " Control Declarations "

    Protected WithEvents PageError As System.Web.UI.WebControls.Literal
    Protected WithEvents PageTitle As System.Web.UI.WebControls.Literal
    Protected Header As SiteHeader
#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        PageError.Text = CType(Session.Item("Last_ASPNet_Error"), String)
        PageTitle.Text = "Application Error"
        Header.Caption = "Application Error"

        Server.ClearError()
    End Sub

End Class
