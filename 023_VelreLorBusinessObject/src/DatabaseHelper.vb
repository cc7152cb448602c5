' Runs SQL through ADO.NET interfaces whose concrete provider classes are named in AppSettings and
' created with Activator, so the provider can change without code changes. Each execute method
' builds a fresh connection and command, opens the connection, and runs the command. Any failure
' is rethrown as CXAppException carrying the SQL text. In Finally, the command (and any disposable
' adapter) is disposed and the connection closed. The connection string comes from the AppDomain's
' "DataSource" data slot when set, otherwise from the "DataSource" setting.
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports VelreLor.Configuration

Public Class DatabaseHelper

    Public Shared Function ExecuteSQLScalar(ByVal strSQL As String, Optional ByVal CommandType As CommandType = CommandType.Text) As Object

        Dim cnn As IDbConnection = CreateDbConnection()
        Dim cmd As IDbCommand = CreateDbCommand()
        cmd.Connection = cnn
        cmd.CommandText = strSQL
        cmd.CommandType = CommandType

        Try
            cnn.Open()
            ' Returns the first column of the first row. Finally still disposes and closes after
            ' the value is taken.
            Return cmd.ExecuteScalar()
        Catch ex As Exception
            Throw New CXAppException("Executing SQL string failed:""" & strSQL & """", ex)
        Finally
            cmd.Dispose()
            cnn.Close()
        End Try
        
    End Function

    Public Shared Sub ExecuteSQL(ByVal strSQL As String, Optional ByVal CommandType As CommandType = CommandType.Text)

        Dim cnn As IDbConnection = CreateDbConnection()
        Dim cmd As IDbCommand = CreateDbCommand()
        cmd.Connection = cnn
        cmd.CommandText = strSQL
        cmd.CommandType = CommandType


        Try
            cnn.Open()
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New CXAppException("Executing SQL string failed:""" & strSQL & """", ex)
        Finally
            cmd.Dispose()
            cnn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Here Parameter names of Command object are automatically created based on the index of prmValues
    ''' </summary>
    Public Shared Function SQLToDataSetWithAutoParameters(ByVal strSQL As String, _
        ByVal CommandType As CommandType, ByVal prmValues() As Object) As DataSet

        ' With no parameter array, falls back to the plain parameterless query.
        If prmValues Is Nothing Then
            Return SQLToDataSet(strSQL, CommandType)
        End If

        Dim da As IDbDataAdapter = CreateDbDataAdapter()
        Dim cnn As IDbConnection = CreateDbConnection()
        Dim cmd As IDbCommand = CreateDbCommand()
        Dim ds As New DataSet()

        ' pMark is shared, so defaulting it here to "@" also affects later callers.
        If DBFunctions.pMark = String.Empty Then
            DBFunctions.pMark = "@"
        End If

        Dim l As Long
        Dim prm As IDbDataParameter
        ' An empty array adds no parameters.
        For l = LBound(prmValues) To UBound(prmValues)
            prm = CreateDbParameter()
            ' Parameters are named by array index, for example "@prm0" and "@prm1", so strSQL must
            ' refer to them by these names.
            prm.ParameterName = DBFunctions.pMark & "prm" & l
            prm.Value = prmValues(CInt(l))
            cmd.Parameters.Add(prm)
        Next

        da.SelectCommand = cmd
        cmd.Connection = cnn
        cmd.CommandText = strSQL
        cmd.CommandType = CommandType
        Try
            cnn.Open()
            da.Fill(ds)
        Catch ex As Exception
            Throw New CXAppException("Executing SQL string failed:""" & strSQL & """", ex)
        Finally
            cmd.Dispose()
            ' IDbDataAdapter does not extend IDisposable, so disposal depends on the concrete
            ' type.
            If TypeOf da Is IDisposable Then CType(da, IDisposable).Dispose()
            cnn.Close()
        End Try

        Return ds

    End Function

    Public Shared Function SQLToDataSet(ByVal strSQL As String, Optional ByVal CommandType As CommandType = CommandType.Text) As DataSet
        Dim da As IDbDataAdapter = CreateDbDataAdapter()
        Dim cnn As IDbConnection = CreateDbConnection()
        Dim cmd As IDbCommand = CreateDbCommand()
        Dim ds As New DataSet()

        da.SelectCommand = cmd
        cmd.Connection = cnn
        cmd.CommandText = strSQL
        cmd.CommandType = CommandType

        Try
            cnn.Open()
            da.Fill(ds)
        Catch ex As Exception
            Throw New CXAppException("Executing SQL string failed:""" & strSQL & """", ex)
        Finally
            cmd.Dispose()
            If TypeOf da Is IDisposable Then CType(da, IDisposable).Dispose()
            cnn.Close()
        End Try

        Return ds
    End Function

    Public Shared Function CreateDbDataAdapter() As IDbDataAdapter
        ' The setting must name a type Type.GetType can resolve. Otherwise it returns Nothing and
        ' CreateInstance throws.
        Dim dbDataAdapterType As Type = Type.GetType(ConfigurationSettings.AppSettings("dataadapterType"))
        Return CType(Activator.CreateInstance(dbDataAdapterType), IDbDataAdapter)
    End Function

    Public Shared Function CreateDbConnection() As IDbConnection
        Dim dbConnType As Type = Type.GetType(ConfigurationSettings.AppSettings("connectionType"))
        Dim cnn As IDbConnection = CType(Activator.CreateInstance(dbConnType), IDbConnection)
        Dim DataSource As String
        Try
            ' The Finally fallback runs even if this cast fails. In VB, a Nothing string compares
            ' equal to String.Empty, so an unset slot also falls back to AppSettings.
            DataSource = DirectCast(AppDomain.CurrentDomain.GetData("DataSource"), String)
        Finally
            If DataSource = String.Empty Then
                DataSource = ConfigurationSettings.AppSettings("DataSource")
            End If
        End Try
        cnn.ConnectionString = DataSource
        Return cnn
    End Function

    Public Shared Function CreateDbTransaction() As IDbTransaction
        Dim dbTransType As Type = Type.GetType(ConfigurationSettings.AppSettings("transactionType"))
        Dim isoLevel As IsolationLevel
        Try
            ' The isolation level is stored as an integer. A value that cannot convert falls back
            ' to ReadCommitted.
            isoLevel = CType(CType(ConfigurationSettings.AppSettings("transactionIsolationLevel"), Integer), _
                IsolationLevel)
        Catch ex As Exception
            isoLevel = IsolationLevel.ReadCommitted
        End Try
        ' The configured transaction type must have a constructor taking an IsolationLevel.
        Return CType(Activator.CreateInstance(dbTransType, New Object() {isoLevel}), IDbTransaction)
    End Function

    Public Shared Function CreateDbCommand() As IDbCommand
        Dim dbCommandType As Type = Type.GetType(ConfigurationSettings.AppSettings("commandType"))
        Return CType(Activator.CreateInstance(dbCommandType), IDbCommand)
    End Function

    Public Shared Function CreateDbParameter() As IDbDataParameter
        Dim dbParameterType As Type = Type.GetType(ConfigurationSettings.AppSettings("parameterType"))
        Return CType(Activator.CreateInstance(dbParameterType), IDbDataParameter)
    End Function

End Class
