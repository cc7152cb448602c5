Imports System.Diagnostics
Imports System.IO
Imports Mono.Data.Sqlite
Imports Xunit

''' <summary>
''' Starts the web program once for the test class with run-web.sh, on its own port and run folder
''' (so the database is fresh from database/NorthWind.sql), and stops it afterwards.
''' </summary>
Public Class SiteFixture
    Implements IDisposable

    Public Const Port As String = "8290"
    Public ReadOnly Repo As String
    Public ReadOnly RunDir As String

    Public Sub New()
        Repo = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(Repo, "run-web.sh"))
            Repo = Path.GetDirectoryName(Repo.TrimEnd("/"c))
        Loop
        RunDir = Path.Combine(Path.GetTempPath(), "northwindcxweb-test-" & Guid.NewGuid().ToString("N"))
        Run(Path.Combine(Repo, "run-web.sh"), "start")
    End Sub

    Public ReadOnly Property BaseUrl() As String
        Get
            Return "http://127.0.0.1:" & Port & "/NorthWindCX/"
        End Get
    End Property

    ''' <summary>
    ''' The rows of a query against the site's database, one line per row with its columns joined
    ''' by "|", with the values as parameters @p0, @p1, ...
    ''' </summary>
    Public Function Query(ByVal sql As String, ParamArray values() As Object) As String()
        Dim rows As New List(Of String)
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(RunDir, "NorthWind.db") & ";Version=3")
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        rows.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(i) Convert.ToString(reader(i), Globalization.CultureInfo.InvariantCulture))))
                    End While
                End Using
            End Using
        End Using
        Return rows.ToArray()
    End Function

    Private Function Run(ByVal program As String, ByVal args As String) As String
        Dim info As New ProcessStartInfo(program, args)
        info.WorkingDirectory = Repo
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.EnvironmentVariables("PORT") = Port
        info.EnvironmentVariables("RUN_DIR") = RunDir
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException(program & " " & args & " failed: " & output)
            Return output
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Path.Combine(Repo, "run-web.sh"), "stop")
        If Directory.Exists(RunDir) Then Directory.Delete(RunDir, True)
    End Sub

End Class
