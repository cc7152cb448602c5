Imports System
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls


Public Class ARViewer
    Inherits System.Web.UI.Page

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Page_Load runs when the page is loaded
    ''' </summary>
    ''' <param name="sender">Event Sender</param>
    ''' <param name="e">Event params</param>
    ''' -----------------------------------------------------------------------------
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fileName As String = Page.Request.QueryString("ReturnReport")
        If (Not (fileName) Is Nothing) AndAlso (fileName.Trim.Length <> 0) Then

            'clean any html that has already been sent
            Response.Buffer = True 'ensures that only this report in its entirety will be returned 

            Dim buffer() As Byte = CType(Session(ARHelper.ACTIVEX_VIEWER_ID), Byte())
            Session.Remove(ARHelper.ACTIVEX_VIEWER_ID) 'remove report from session state
            Response.ClearContent()
            Response.ClearHeaders()
            If Not buffer Is Nothing Then
                Response.BinaryWrite(buffer)
            End If
            Response.End()
        End If
    End Sub

End Class
