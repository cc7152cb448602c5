Imports System.Data.SqlClient
Imports System.Web
Imports System.Configuration

Imports VelreLor.BusinessObject.Security

Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject.CustomAttribute

''' <summary>
''' Summary description for DatabaseHelper.
''' </summary>
Public Class DatabaseHelper

    ''' <summary>
    ''' Runs one statement and returns the first column of the first row. The Return inside Try is
    ''' evaluated before Finally runs, so the value is read before the command is disposed and the
    ''' connection closed; any failure is rethrown as CXAppException carrying the SQL text, with the
    ''' original as inner exception.
    ''' </summary>
    Public Shared Function ExecuteSQLScalar(ByVal strSQL As String, Optional ByVal CommandType As CommandType = CommandType.Text) As Object
        Dim objConn As IDbConnection = DatabaseHelper.CreateDbConnection()
        Dim objCmd As IDbCommand = DatabaseHelper.CreateDbCommand()

        objCmd.Connection = objConn
        objCmd.CommandText = strSQL
        objCmd.CommandType = CommandType

        Try
            objConn.Open()
            Return objCmd.ExecuteScalar()
        Catch ex As System.Exception
            Throw New CXAppException("Executing SQL string failed:""" & strSQL & """", ex)
        Finally
            objCmd.Dispose()
            objConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same open, run, close and wrap pattern as ExecuteSQLScalar, with the row count from
    ''' ExecuteNonQuery discarded.
    ''' </summary>
    Public Shared Sub ExecuteSQL(ByVal strSQL As String, Optional ByVal CommandType As CommandType = CommandType.Text)

        Dim objConn As IDbConnection = DatabaseHelper.CreateDbConnection()
        Dim objCmd As IDbCommand = DatabaseHelper.CreateDbCommand()

        objCmd.Connection = objConn
        objCmd.CommandText = strSQL
        objCmd.CommandType = CommandType

        Try
            objConn.Open()
            objCmd.ExecuteNonQuery()
        Catch ex As System.Exception
            Throw New CXAppException("Executing SQL string failed:""" & strSQL & """", ex)
        Finally
            objCmd.Dispose()
            objConn.Close()
        End Try
    End Sub

    Public Shared Function SQLToDataSetWithAutoParameters(ByVal strSQL As String, ByVal CommandType As CommandType, _
        ByVal prmValues As Object()) As DataSet
        If prmValues Is Nothing Then
            Return SQLToDataSet(strSQL, CommandType)
        Else
            Dim objDataAdapter As IDbDataAdapter = CreateDbDataAdapter()
            Dim objConn As IDbConnection = DatabaseHelper.CreateDbConnection()
            Dim objCmd As IDbCommand = DatabaseHelper.CreateDbCommand()
            Dim ds As New DataSet

            ' Add parameters
            Dim i As Long
            For i = LBound(prmValues) To UBound(prmValues)
                Dim prm As IDbDataParameter = DatabaseHelper.CreateDbParameter()
                prm.ParameterName = "@prm" & i
                prm.Value = prmValues(i)
                objCmd.Parameters.Add(prm)
            Next

            objDataAdapter.SelectCommand = objCmd
            objCmd.Connection = objConn


            objCmd.CommandText = strSQL
            objCmd.CommandType = CommandType

            Try
                objConn.Open()
                ' The connection is opened before Fill, so this method's Finally is what closes
                ' it, even when Fill throws.
                objDataAdapter.Fill(ds)
            Catch ex As System.Exception
                Throw New CXAppException("Executing SQL string failed:""" & strSQL & """", ex)
            Finally
                objCmd.Dispose()
                If TypeOf objDataAdapter Is IDisposable Then CType(objDataAdapter, IDisposable).Dispose()
                objConn.Close()
            End Try

            Return ds
        End If
    End Function

    Public Shared Function SQLToDataSet(ByVal strSQL As String, Optional ByVal CommandType As CommandType = CommandType.Text) As DataSet

        Dim objDataAdapter As IDbDataAdapter = CreateDbDataAdapter()
        Dim objConn As IDbConnection = DatabaseHelper.CreateDbConnection()
        Dim objCmd As IDbCommand = DatabaseHelper.CreateDbCommand()
        Dim ds As New DataSet
        objDataAdapter.SelectCommand = objCmd
        objCmd.Connection = objConn


        objCmd.CommandText = strSQL
        objCmd.CommandType = CommandType

        Try
            objConn.Open()

            objDataAdapter.Fill(ds)
        Catch ex As System.Exception
            Throw New CXAppException("Executing SQL string failed:""" & strSQL & """", ex)
        Finally
            objCmd.Dispose()
            If TypeOf objDataAdapter Is IDisposable Then CType(objDataAdapter, IDisposable).Dispose()
            objConn.Close()
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Every factory below reads a type name from appSettings and instantiates it by reflection, so
    ''' the provider is chosen in configuration alone. If the name cannot be resolved, Type.GetType
    ''' returns Nothing and Activator.CreateInstance throws.
    ''' </summary>
    Public Shared Function CreateDbDataAdapter() As IDbDataAdapter
        Dim id As Type
        Dim iad As IDbDataAdapter

        id = Type.GetType(ConfigurationSettings.AppSettings("dataadapterType"))
        iad = CType(System.Activator.CreateInstance(id), IDbDataAdapter)
        Return iad
    End Function

    Public Shared Function CreateDbConnection() As IDbConnection
        Dim ic As Type

        Dim idbc As IDbConnection

        ic = Type.GetType(ConfigurationSettings.AppSettings("connectionType"))
        idbc = CType(System.Activator.CreateInstance(ic), IDbConnection)

        Dim strConnection As String
        Try
            ' A DataSource value stored on the current AppDomain takes precedence over the
            ' appSettings entry of the same name. GetData returns Nothing for an unset key, and in
            ' VB a Nothing string compares equal to String.Empty, so an unset or empty domain
            ' value falls back to configuration.
            strConnection = CType(System.AppDomain.CurrentDomain.GetData("DataSource"), String)
        Finally
            If strConnection = String.Empty Then
                strConnection = ConfigurationSettings.AppSettings("DataSource")
            End If
        End Try

        idbc.ConnectionString = strConnection

        CreateDbConnection = idbc
    End Function

    Public Shared Function CreateDbTransaction() As IDbTransaction
        Dim it As Type
        Dim idbt As IDbTransaction

        it = Type.GetType(ConfigurationSettings.AppSettings("transactionType"))
        Dim IsoLevel As IsolationLevel
        Try
            ' The setting must be the integer value of an IsolationLevel; a missing or non-numeric
            ' entry makes CInt throw, and ReadCommitted is used instead.
            IsoLevel = CType(CInt(ConfigurationSettings.AppSettings("transactionIsolationLevel")), IsolationLevel)
        Catch ex As System.Exception
            IsoLevel = IsolationLevel.ReadCommitted
        End Try

        idbt = CType(Activator.CreateInstance(it, IsoLevel), IDbTransaction)

        CreateDbTransaction = idbt
    End Function

    Public Shared Function CreateDbCommand() As IDbCommand
        Dim ic As Type
        Dim idbc As IDbCommand

        ' The returned command has no connection; callers such as ExecuteSQL attach one before
        ' use.
        ic = Type.GetType(ConfigurationSettings.AppSettings("commandType"))
        idbc = CType(System.Activator.CreateInstance(ic), IDbCommand)
        CreateDbCommand = idbc
    End Function

    Public Shared Function CreateDbParameter() As IDbDataParameter
        Dim ip As Type

        ' The parameter type should belong to the same provider as the configured command type,
        ' since SQLToDataSetWithAutoParameters adds these parameters to such a command.
        ip = Type.GetType(ConfigurationSettings.AppSettings("parameterType"))

        Return CType(System.Activator.CreateInstance(ip), IDbDataParameter)
    End Function

End Class
