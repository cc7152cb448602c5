' Drives the site over HTTP the way a browser would, holding the last page it received in Uri,
' Html, ContentType and Body. Open fetches a page with GET; PostBack reads the current page's
' input, select and textarea fields with regular expressions, sets the event target and argument,
' overlays the caller's values and posts to the form's action. Both go through Send, which shares
' one cookie container across requests, so the session and sign-in cookies carry from page to
' page, and which keeps error pages rather than throwing. Text and Targets read the current page
' for assertions.
Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' What a browser does with the site's pages: keeps the cookies, names the page it comes from
''' (Referer), follows redirects, and posts a page's form back the way its links and buttons do
''' (__EVENTTARGET / __EVENTARGUMENT), with the form's current input values.
''' </summary>
Public Class Browser

    ''' <summary>
    ''' One container for every request, so cookies the site sets, such as the session and sign-in
    ''' cookies, are sent back on each later request.
    ''' </summary>
    Private ReadOnly mCookies As New CookieContainer()
    ''' <summary>
    ''' Address of the last response after redirects; it resolves a relative form action and becomes
    ''' the Referer of the next request.
    ''' </summary>
    Public Uri As Uri
    Public Html As String = ""
    Public ContentType As String = ""
    Public Body As Byte()

    Public Sub Open(ByVal url As String)
        ' A Nothing form makes Send issue a GET.
        Send(New Uri(url), Nothing)
    End Sub

    ''' <summary>Posts the form back; fields are matched by name or by the name's last part.</summary>
    Public Sub PostBack(ByVal target As String, Optional ByVal argument As String = "", Optional ByVal values As NameValueCollection = Nothing)
        ' Fields reads the page held in Html, so a postback needs an earlier Open or postback to
        ' have loaded a page with a form.
        Dim form As NameValueCollection = Fields()
        form("__EVENTTARGET") = target
        form("__EVENTARGUMENT") = argument
        If values IsNot Nothing Then
            For Each key As String In values.Keys
                Dim found As Boolean = False
                For Each name As String In form.AllKeys
                    ' ASP.NET names nested fields by UniqueID joined with "$", so "UserName"
                    ' matches "Main$Login$UserName"; every matching field gets the value.
                    If name = key OrElse name.EndsWith("$" & key) Then form(name) = values(key) : found = True
                Next
                ' Keys that match no field, such as a submit button's name that Fields leaves out,
                ' are sent as given.
                If Not found Then form(key) = values(key)
            Next
        End If
        ' The action comes from the first form tag and is HTML-decoded because the markup writes
        ' "&" as "&amp;"; with no form or an empty action, the post goes to the current page.
        Dim action As String = WebUtility.HtmlDecode(Regex.Match(Html, "<form[^>]*action=""([^""]*)""").Groups(1).Value)
        Send(New Uri(Uri, action), form)
    End Sub

    Public Sub SignIn(ByVal baseUrl As String, ByVal user As String, ByVal password As String)
        Open(baseUrl & "DefaultPage.aspx")
        Dim values As New NameValueCollection()
        values("UserName") = user
        values("Password") = password
        values("SignIn") = "Sign in"
        ' No event target is set; the post relies on the "SignIn" value to name the button that
        ' was pressed.
        PostBack("", "", values)
    End Sub

    ''' <summary>The page as text, tags removed.</summary>
    Public ReadOnly Property Text() As String
        Get
            ' Script and style blocks go first so their code never appears in the text; Singleline
            ' lets ".*?" span lines.
            Dim t As String = Regex.Replace(Html, "<script.*?</script>|<style.*?</style>", " ", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            ' Tags become spaces so neighbouring cells stay apart: "<td>a</td><td>b</td>" turns
            ' into " a b " once whitespace runs are collapsed.
            Return Regex.Replace(WebUtility.HtmlDecode(Regex.Replace(t, "<[^>]*>", " ")), "\s+", " ")
        End Get
    End Property

    ''' <summary>The postback targets of the page's links, in page order.</summary>
    Public Function Targets() As String()
        Dim list As New List(Of String)
        ' The quote may be written literally or as &#39; inside an attribute; from
        ' "__doPostBack('Grid$ctl02$Edit','')" the target is "Grid$ctl02$Edit".
        For Each m As Match In Regex.Matches(Html, "__doPostBack\((?:&#39;|')([^&']*)(?:&#39;|')")
            list.Add(m.Groups(1).Value)
        Next
        Return list.ToArray()
    End Function

    Private Function Fields() As NameValueCollection
        Dim form As New NameValueCollection()
        For Each m As Match In Regex.Matches(Html, "<input[^>]*>", RegexOptions.IgnoreCase)
            Dim tag As String = m.Value
            Dim name As Match = Regex.Match(tag, "name=(?:""([^""]*)""|([^\s>""]+))", RegexOptions.IgnoreCase)
            If Not name.Success Then Continue For
            ' An input with no type attribute yields "", which is kept like a text box.
            Dim type As String = Regex.Match(tag, "type=""?([A-Za-z]*)", RegexOptions.IgnoreCase).Groups(1).Value.ToLower()
            ' Buttons are sent only when the caller names them, as a browser sends just the one
            ' that was clicked.
            If type = "submit" OrElse type = "button" OrElse type = "image" Then Continue For
            ' An unchecked box is left out, as a browser sends nothing for it.
            If type = "checkbox" AndAlso Not tag.Contains("checked") Then Continue For
            form(WebUtility.HtmlDecode(name.Groups(1).Value & name.Groups(2).Value)) = WebUtility.HtmlDecode(Regex.Match(tag, "value=""([^""]*)""", RegexOptions.IgnoreCase).Groups(1).Value)
        Next
        For Each m As Match In Regex.Matches(Html, "<select[^>]*name=""([^""]*)""[^>]*>(.*?)</select>", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            Dim options As MatchCollection = Regex.Matches(m.Groups(2).Value, "<option([^>]*)>", RegexOptions.IgnoreCase)
            Dim chosen As String = Nothing
            For Each o As Match In options
                ' The first option is the default, and any option marked selected replaces it, so
                ' the last selected one wins.
                If chosen Is Nothing OrElse Regex.IsMatch(o.Groups(1).Value, "\bselected", RegexOptions.IgnoreCase) Then
                    Dim v As String = Regex.Match(o.Groups(1).Value, "value=""?([^""\s>]*)", RegexOptions.IgnoreCase).Groups(1).Value
                    If chosen Is Nothing OrElse Regex.IsMatch(o.Groups(1).Value, "\bselected", RegexOptions.IgnoreCase) Then chosen = v
                End If
            Next
            form(WebUtility.HtmlDecode(m.Groups(1).Value)) = WebUtility.HtmlDecode(If(chosen, ""))
        Next
        ' A textarea's content between its tags is its value.
        For Each m As Match In Regex.Matches(Html, "<textarea[^>]*name=""([^""]*)""[^>]*>(.*?)</textarea>", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            form(WebUtility.HtmlDecode(m.Groups(1).Value)) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        Return form
    End Function

    Private Sub Send(ByVal address As Uri, ByVal form As NameValueCollection)
        Dim request As HttpWebRequest = CType(WebRequest.Create(address), HttpWebRequest)
        request.CookieContainer = mCookies
        request.AllowAutoRedirect = True
        ' Set from the previous page before the response below overwrites Uri.
        If Uri IsNot Nothing Then request.Referer = Uri.AbsoluteUri
        If form IsNot Nothing Then
            Dim data As New StringBuilder()
            For Each key As String In form.AllKeys
                If data.Length > 0 Then data.Append("&"c)
                ' Keys and values are percent-encoded, so "$" in UniqueIDs goes as %24, and a
                ' Nothing value is sent empty.
                data.Append(Uri.EscapeDataString(key)).Append("="c).Append(Uri.EscapeDataString(If(form(key), "")))
            Next
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(data.ToString())
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = bytes.Length
            Using s As Stream = request.GetRequestStream()
                s.Write(bytes, 0, bytes.Length)
            End Using
        End If
        Dim response As HttpWebResponse
        Try
            ' A status such as 500 raises WebException; its response is kept so tests can read the
            ' error page, while failures with no response still propagate.
            response = CType(request.GetResponse(), HttpWebResponse)
        Catch ex As WebException When ex.Response IsNot Nothing
            response = CType(ex.Response, HttpWebResponse)
        End Try
        Using response
            Uri = response.ResponseUri
            ContentType = response.ContentType
            Using s As Stream = response.GetResponseStream(), m As New MemoryStream()
                s.CopyTo(m)
                Body = m.ToArray()
            End Using
        End Using
        ' Body keeps the raw bytes for downloads; Html is always their UTF-8 reading, whatever
        ' ContentType says.
        Html = Encoding.UTF8.GetString(Body)
    End Sub

End Class
