Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' Runs one scenario (a Shared Sub of Scenarios, named by the first argument) against a fresh
''' database made from database/NorthWind.sql, on an STA thread, and returns 0 when it passes or 1
''' with the failure written to the error output. The tests start this program once per scenario.
''' </summary>
Public Module ScenarioHost

    Public DatabaseFile As String

    ''' <summary>The errors the program reported (Global.ErrorMsg) during the scenario.</summary>
    Public ReportedErrors As New List(Of String)

    ''' <summary>
    ''' The program's error output: passes everything on, keeps each error ErrorMsg writes and
    ''' answers the message box that follows it with OK.
    ''' </summary>
    Private Class ErrorOutput
        Inherits TextWriter
        Private ReadOnly Original As TextWriter = Console.Error
        Public Overrides ReadOnly Property Encoding() As System.Text.Encoding
            Get
                Return Original.Encoding
            End Get
        End Property
        Public Overrides Sub Write(ByVal value As Char)
            Original.Write(value)
        End Sub
        Public Overrides Sub WriteLine(ByVal value As String)
            Original.WriteLine(value)
            If value.StartsWith("NorthWindUI error in") Then
                ReportedErrors.Add(value)
                Scenarios.AnswerNextMessageBox(DialogResult.OK)
            End If
        End Sub
    End Class

    Public Function Main(ByVal args() As String) As Integer
        Dim result As Integer = 1
        Dim t As New Thread(Sub()
                                Try
                                    MakeDatabase()
                                    Console.SetError(New ErrorOutput)
                                    GetType(Scenarios).GetMethod(args(0)).Invoke(Nothing, Nothing)
                                    result = 0
                                Catch ex As TargetInvocationException
                                    Console.Error.WriteLine(ex.InnerException.ToString())
                                Catch ex As Exception
                                    Console.Error.WriteLine(ex.ToString())
                                Finally
                                    Try
                                        File.Delete(DatabaseFile)
                                    Catch
                                    End Try
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        Return result
    End Function

    Private Sub MakeDatabase()
        Dim folder As String = Path.GetDirectoryName(GetType(ScenarioHost).Assembly.Location)
        DatabaseFile = Path.Combine(Path.GetTempPath(), "northwindui-tests-" & Guid.NewGuid().ToString("N") & ".db")
        Using cn As New SqliteConnection("Data Source=" & DatabaseFile & ";Version=3")
            cn.Open()
            Using cmd As New SqliteCommand(File.ReadAllText(Path.Combine(folder, "NorthWind.sql")), cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        AppDomain.CurrentDomain.SetData("DataSource", "Data Source=" & DatabaseFile & ";Version=3;FailIfMissing=True")
    End Sub

    ''' <summary>The first column of the first row of a query on the scenario's database.</summary>
    Public Function Scalar(ByVal sql As String, ParamArray values() As Object) As Object
        Using cn As New SqliteConnection("Data Source=" & DatabaseFile & ";Version=3")
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

End Module
