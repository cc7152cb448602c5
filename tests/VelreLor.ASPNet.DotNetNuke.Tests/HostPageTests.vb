Imports System.Collections.Specialized
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' The OrderDetail list module (004's OrderDetail_List0__.ascx, whose code-behind inherits 002's
''' CXWebDataForm) inside the portal stand-in's host page, on a site started with run-web.sh on its
''' own port and run folder, so the database is fresh from database/NorthWind.sql.
''' </summary>
Public Class HostPageTests

    Private Const Port As String = "8190"

    <Fact>
    Public Sub ModuleShowsTheOrderDetailRowsInsideTheHostPage()
        Dim repo As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(repo, "run-web.sh"))
            repo = Path.GetDirectoryName(repo.TrimEnd("/"c))
        Loop
        Dim runDir As String = Path.Combine(Path.GetTempPath(), "dnn-host-test-" & Guid.NewGuid().ToString("N"))
        Try
            Run(repo, Path.Combine(repo, "run-web.sh"), "start", runDir)
            ' The rows the list reads: every [Order Details] row with its product's name.
            Dim expected As String() = Run(repo, "sqlite3", Path.Combine(runDir, "NorthWind.db") &
                " ""SELECT p.ProductName FROM [Order Details] d JOIN Products p ON p.ProductID = d.ProductID""", runDir).
                Split(New Char() {ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

            ' Asking for the host page leads to the sign-in page, which leads back to the host page.
            Dim web As New SessionWebClient()
            Dim login As String = web.DownloadString("http://127.0.0.1:" & Port & "/NorthWindCX/WebModules/NorthWind/Host.aspx")
            Dim form As New NameValueCollection()
            For Each hidden As Match In Regex.Matches(login, "<input type=""hidden"" name=""([^""]*)""[^>]*value=""([^""]*)""")
                form(hidden.Groups(1).Value) = WebUtility.HtmlDecode(hidden.Groups(2).Value)
            Next
            form("UserName") = "admin"
            form("Password") = "admin"
            form("SignIn") = "Sign in"
            Dim page As String = Text.Encoding.UTF8.GetString(web.UploadValues(web.LastUri, form))

            Assert.EndsWith("/WebModules/NorthWind/Host.aspx", web.LastUri.AbsolutePath)
            Assert.DoesNotContain("ModuleLoadError", page)
            Dim grid As String = Regex.Match(page, "<table[^>]*id=""ContentPane_Module_dgOrderDetail"".*?</table>", RegexOptions.Singleline).Value
            Dim dataRows As Integer = Regex.Matches(grid, "name=""[^""]*\$OrderDetail___OrderID___""").Count
            Assert.Equal(expected.Length, dataRows)
            For Each product As String In expected
                Assert.Contains(product, grid)
            Next
        Finally
            Run(repo, Path.Combine(repo, "run-web.sh"), "stop", runDir)
            If Directory.Exists(runDir) Then Directory.Delete(runDir, True)
        End Try
    End Sub

    Private Shared Function Run(ByVal repo As String, ByVal program As String, ByVal args As String, ByVal runDir As String) As String
        Dim info As New ProcessStartInfo(program, args)
        info.WorkingDirectory = repo
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.EnvironmentVariables("PORT") = Port
        info.EnvironmentVariables("RUN_DIR") = runDir
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Assert.True(p.ExitCode = 0, program & " " & args & " failed: " & output)
            Return output
        End Using
    End Function

    ''' <summary>Keeps the session and sign-in cookies and the address the last answer came from.</summary>
    Private Class SessionWebClient
        Inherits WebClient

        Private ReadOnly mCookies As New CookieContainer()
        Public LastUri As Uri

        Protected Overrides Function GetWebRequest(ByVal address As Uri) As WebRequest
            Dim request As HttpWebRequest = CType(MyBase.GetWebRequest(address), HttpWebRequest)
            request.CookieContainer = mCookies
            Return request
        End Function

        Protected Overrides Function GetWebResponse(ByVal request As WebRequest) As WebResponse
            Dim response As WebResponse = MyBase.GetWebResponse(request)
            LastUri = response.ResponseUri
            Return response
        End Function
    End Class

End Class
