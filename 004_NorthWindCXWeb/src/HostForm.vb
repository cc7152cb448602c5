''' <summary>
''' The server form the pages' markup uses. After Server.Transfer (a list's New goes to its form
''' page that way) the host's (Mono's) form writes its action relative to the application root
''' instead of to the page's folder, so the browser posted to a page that does not exist. This
''' form then gives the transferred-to page's own path and query as the action.
''' </summary>
Public Class HostForm
    Inherits System.Web.UI.HtmlControls.HtmlForm

    Protected Overrides Sub RenderAttributes(ByVal writer As System.Web.UI.HtmlTextWriter)
        Dim request As System.Web.HttpRequest = Context.Request
        If String.Compare(request.FilePath, request.CurrentExecutionFilePath, True) <> 0 AndAlso String.IsNullOrEmpty(Attributes("action")) Then
            Attributes("action") = request.Url.PathAndQuery
        End If
        MyBase.RenderAttributes(writer)
    End Sub

End Class
