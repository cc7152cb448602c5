Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject
Imports VelreLor.ASPNet
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports VelreLor.ASPNET.WebControls
Imports VelreLor.ASPNet.WebForm

Public Class DefaultPage
    Inherits CXWebFormBase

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
    ''' The caption is read from the application title in the layout that Proxy returns. Any
    ''' exception while reading it falls back to the fixed name.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim MyLayout As CXLayoutFile = Proxy.GetLayout

        Try
            Header.Caption = MyLayout.ApplicationTitle
        Catch
            Header.Caption = "NorthWindCX"

        End Try

        ' Built from whichever caption was set above, so the fallback gives "Welcome To
        ' NorthWindCX...".
        PageTitle.Text = "Welcome To " + Me.Header.Caption + "..."
    End Sub

    ''' <summary>
    ''' Tells the base form which business type this page works with. The welcome page uses Lookup,
    ''' not a data object of its own.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            Return GetType(NorthWindCX.BusinessObject.Lookup)
        End Get
    End Property

End Class
