Imports System.IO
Imports Xunit
Imports Mono.Data.Sqlite

''' <summary>
''' Makes a fresh SQLite file from database/NorthWind.sql for the test run and points the business
''' layer at it (DatabaseHelper takes the connection string from the AppDomain's "DataSource").
''' </summary>
Public Class DatabaseFixture
    Implements IDisposable

    Public ReadOnly FileName As String

    Public Sub New()
        Dim folder As String = Path.GetDirectoryName(GetType(DatabaseFixture).Assembly.Location)
        FileName = Path.Combine(Path.GetTempPath(), "northwind-tests-" & Guid.NewGuid().ToString("N") & ".db")
        Using cn As New SqliteConnection("Data Source=" & FileName & ";Version=3")
            cn.Open()
            Using cmd As New SqliteCommand(File.ReadAllText(Path.Combine(folder, "NorthWind.sql")), cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        AppDomain.CurrentDomain.SetData("DataSource", "Data Source=" & FileName & ";Version=3;FailIfMissing=True")
    End Sub

    ''' <summary>Runs sql on the database file with values as @p0, @p1, ...; returns the first value.</summary>
    Public Function Scalar(ByVal sql As String, ParamArray values() As Object) As Object
        Using cn As New SqliteConnection("Data Source=" & FileName & ";Version=3")
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Signs the administrator in on the calling thread.</summary>
    Public Sub SignIn()
        VelreLor.BusinessObject.Security.CXBusinessPrincipal.Login("admin", "admin")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            File.Delete(FileName)
        Catch
        End Try
    End Sub
End Class

<CollectionDefinition("Database")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of DatabaseFixture)
End Class
