Public Class StoredProcBase
''' <summary>
    ''' run stored procedure
    ''' </summary>
  ''' <param name="cmd">SqlCommand with all required parameters</param>
    ''' <param name="ReturnType">Stored procedure's return type. Future release might run through the parameter and figure out return type when this field is nothing.</param>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function RunStoredProc(ByVal cmd As SqlClient.SqlCommand, ByVal ReturnType As CXStoredProcReturnTypeConstants) As Object

        ' Each call opens its own connection from DatabaseHelper, and the command type is always
        ' forced to StoredProcedure, so cmd.CommandText must be the procedure name.
        Dim cnDatabase As IDbConnection
	     cnDatabase = DatabaseHelper.CreateDbConnection
        cmd.Connection = cnDatabase
        cmd.CommandType = CommandType.StoredProcedure

        Try
            cnDatabase.Open()

            ' A ReturnType that matches no Case falls through, and the function returns Nothing
            ' after the connection is closed.
            Select Case ReturnType

                Case CXStoredProcReturnTypeConstants.cpNothing
                    cmd.ExecuteNonQuery()
                    Return Nothing

                Case CXStoredProcReturnTypeConstants.cpScalar
                    Return cmd.ExecuteScalar

                Case CXStoredProcReturnTypeConstants.cpDataReader
                    ' The connection stays open so the reader can be consumed; the caller then
                    ' owns it and must close it, e.g. through cmd.Connection, because closing only
                    ' the reader leaves the connection open.
                    Return cmd.ExecuteReader

                Case CXStoredProcReturnTypeConstants.cpXmlReader
                    Return Cmd.ExecuteXmlReader()

                Case CXStoredProcReturnTypeConstants.cpDataSet
                    Dim da As IDbDataAdapter
                    da = DatabaseHelper.CreateDbDataAdapter

                    Dim ds As New DataSet
                    da.SelectCommand = cmd
                    da.Fill(ds)
                    Return ds
            End Select

        Catch ex As Exception
            ' Every failure is rethrown as CXAppException naming the procedure, with the original
            ' exception kept as the inner exception.
            cnDatabase.Close()
            Throw New CXAppException("Executing stored procedure """ & cmd.CommandText & """ failed", ex)

        Finally
            If ReturnType <> CXStoredProcReturnTypeConstants.cpDataReader AndAlso ReturnType <> CXStoredProcReturnTypeConstants.cpXmlReader Then
                cnDatabase.Close()
            End If
        End Try

    End Function

End Class
