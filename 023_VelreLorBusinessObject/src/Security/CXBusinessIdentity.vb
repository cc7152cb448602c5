' Authenticates a username and password and keeps the user's ID, admin flag, group names and
' per-object privileges in a serializable identity. The shared LoadIdentity overloads put the
' credentials into a private Criteria and call DataPortal.Fetch, which runs DataPortal_Fetch; the
' private constructor forces callers through that route. The fetch either calls a stored procedure
' and reads its output parameters, or runs ad hoc SQL against the _Users, _UserGroups, _Groups and
' _Privileges tables, and it can also save a new password. On success the role and privilege
' tables pass through TranslateRoles and TranslatePrivileges, and IsInRole and Privileges then
' read that cached state.
Imports System.Security.Principal
Imports CSLA.Core
Imports CSLA.Data
Imports CSLA
Imports VelreLor.Configuration

Namespace Security
    ''' <summary>
    ''' Identity object of the application user.
    ''' </summary>
    <Serializable()> _
    Public Class CXBusinessIdentity
        Inherits ReadOnlyBase
        Implements System.Security.Principal.IIdentity

        Private mUserID As Integer
        ''' <summary>
        ''' Empty after a failed login; IsAuthenticated and the loading of roles and privileges both
        ''' depend on its length.
        ''' </summary>
        Private mUsername As String
        Private mAdmin As Boolean
        Private mPrivileges As CXBusinessIdentityPrivileges
        ''' <summary>
        ''' Assigned only when the fetch authenticates the user.
        ''' </summary>
        Private mRoles() As String

        Public ReadOnly Property IsAuthenticated() As Boolean Implements System.Security.Principal.IIdentity.IsAuthenticated
            Get
                ' Len of Nothing is 0 in VB, so an identity that failed to log in reports False.
                Return Len(mUsername) > 0
            End Get
        End Property

        Public ReadOnly Property AuthenticationType() As String Implements System.Security.Principal.IIdentity.AuthenticationType
            Get
                Return "VelreLor"
            End Get
        End Property

        Public ReadOnly Property Name() As String Implements System.Security.Principal.IIdentity.Name
            Get
                Return mUsername
            End Get
        End Property

        Friend ReadOnly Property Privileges() As CXBusinessIdentityPrivileges
            Get
                Return mPrivileges
            End Get
        End Property

        Public Function IsAdmin() As Boolean
            Return mAdmin

        End Function

        Public ReadOnly Property UserID() As Integer
            Get
                Return mUserID
            End Get
        End Property


        ''' <summary>
        ''' Linear scan with a case-insensitive compare, so "Admins" matches a stored "admins".
        ''' </summary>
        Friend Function IsInRole(ByVal Role As String) As Boolean

            'determines whether the current user is the 
            'specified Role.
            Dim i As String
            For Each i In mRoles
                If String.Compare(i, Role, True) = 0 Then
                    Return True
                End If
            Next

            Return False

        End Function

#Region " Shared Methods "
        ''' <summary>
        ''' DataPortal.Fetch creates the instance and runs DataPortal_Fetch, so any CXAppException
        ''' raised there reaches the caller.
        ''' </summary>
        Friend Shared Function LoadIdentity(ByVal UserName As String, ByVal Password As String) As CXBusinessIdentity
            Dim crit As New Criteria(GetType(CXBusinessIdentity), UserName, Password)
            Return CType(DataPortal.Fetch(crit), CXBusinessIdentity)

        End Function

        ''' <summary>
        ''' A non-Nothing NewPassword makes both fetch branches take the password-change path.
        ''' </summary>
        Friend Shared Function LoadIdentity(ByVal UserName As String, ByVal Password As String, ByVal NewPassword As String) As CXBusinessIdentity
            Dim crit As New Criteria(GetType(CXBusinessIdentity), UserName, Password, NewPassword)
            Return CType(DataPortal.Fetch(crit), CXBusinessIdentity)

        End Function
        Private Sub New()

            ' Gives Privileges an empty collection even when login fails and the translators never
            ' run.
            mPrivileges = New CXBusinessIdentityPrivileges
            ' require use of factory methods
        End Sub
#End Region

#Region " Data Access "

        <Serializable()> _
            Private Class Criteria
            Inherits CriteriaBase

            Public Username, Password As String
            ''' <summary>
            ''' Typed as Object with a default of Nothing; Nothing means no password change, and the
            ''' fetch tests it with IsNot Nothing.
            ''' </summary>
            Public NewPassword As Object = Nothing
            Public Sub New(ByVal Type As Type, ByVal Username As String, ByVal Password As String, Optional ByVal NewPwd As Object = Nothing)
                MyBase.New(Type)
                Me.Username = Username
                Me.Password = Password
                Me.NewPassword = NewPwd
            End Sub

        End Class

        ''' <summary>
        ''' cn.Open runs before the Try, so a connection failure reaches the caller unwrapped, and
        ''' the Finally only closes a connection that opened.
        ''' </summary>
        Protected Overrides Sub DataPortal_Fetch(ByVal Criteria As Object)

            Dim crit As Criteria = DirectCast(Criteria, Criteria)
            Dim cn As IDbConnection = DatabaseHelper.CreateDbConnection
            Dim cm As IDbCommand = DatabaseHelper.CreateDbCommand
            Dim da As IDbDataAdapter = DatabaseHelper.CreateDbDataAdapter
            Dim ds As New DataSet

            If DBFunctions.pMark = String.Empty Then DBFunctions.pMark = "@"

            da.SelectCommand = cm
            ds = New DataSet
            cn.Open()

            Try
                ' get user info from database
                'Obtain the DbHelper
                cm.Connection = cn
                If CType(ConfigurationSettings.AppSettings("UseStoredProcedure"), Boolean) Then
                    'Create parameters 
                    CreateParameters(crit, cm, True)

                    cm.CommandType = CommandType.StoredProcedure

                    ' CreateParameters has already appended pwNew when a new password is given,
                    ' which matches the procedure chosen here.
                    If crit.NewPassword IsNot Nothing Then
                        cm.CommandText = "stpCXLoginWithPwdChange"
                    Else
                        cm.CommandText = "stpCXLogin"
                    End If
                    ' Fill runs the procedure, and the success block reads ds.Tables(1) as group
                    ' names and ds.Tables(2) as privilege rows, so the procedure's result sets
                    ' must come in that order.
                    da.Fill(ds)

                    ' Output parameters are read by position: CreateParameters adds user and pw
                    ' first, so indexes 2, 3 and 4 are LoginOK, IsAdmin and UserID.
                    If cm.Parameters(2).Value Then
                        mUsername = crit.Username
                        mAdmin = cm.Parameters(3).Value
                        mUserID = cm.Parameters(4).Value
                    Else
                        mUsername = ""
                        mAdmin = False
                        mUserID = Nothing
                    End If
                Else
                    'Ad Hoc SQL 
                    'Create parameters 
                    CreateParameters(crit, cm, False)

                    cm.CommandType = CommandType.Text

                    ' Written with [ ] and @; CleanSQL rewrites them to the configured provider
                    ' markers.
                    cm.CommandText = CleanSQL("SELECT [_Users].UserID FROM [_Users] WHERE [_Users].Username=@User AND [_Users].[Password]=@pw")

                    ' Named fills put _Users at Tables(0), then _UserGroups at Tables(1) and
                    ' _Privileges at Tables(2), which is the order the success block expects.
                    CType(da, System.Data.Common.DbDataAdapter).Fill(ds, "_Users")

                    If ds.Tables(0).Rows.Count > 0 Then

                        mUserID = ds.Tables(0).Rows(0).Item(0)

                        ' The update runs only after the SELECT has matched the old password.
                        If crit.NewPassword IsNot Nothing Then
                            'a new password is given
                            cm.Parameters.Clear()
                            Dim prm As System.Data.IDataParameter = cm.CreateParameter
                            prm.ParameterName = DBFunctions.pMark & "pw"
                            prm.Value = crit.NewPassword
                            cm.Parameters.Add(prm)
                            prm = cm.CreateParameter
                            prm.ParameterName = DBFunctions.pMark & "user"
                            prm.Value = crit.Username
                            cm.Parameters.Add(prm)
                            cm.CommandText = CleanSQL("Update [_Users] Set [_Users].[Password]=@pw WHERE [_Users].Username=@User ")
                            cm.ExecuteNonQuery()
                        End If

                        ' User and pw are no longer needed; the single UserID parameter added next
                        ' serves the three queries that follow.
                        cm.Parameters.Clear()

                        Dim prmT As System.Data.IDataParameter = cm.CreateParameter
                        prmT.ParameterName = DBFunctions.pMark & "UserID"
                        prmT.Value = ds.Tables(0).DefaultView.Item(0).Item(0)
                        cm.Parameters.Add(prmT)

                        cm.CommandText = CleanSQL("SELECT Count(*) FROM [_UserGroups] INNER JOIN [_Groups] ON [_UserGroups].UserGroupID = [_Groups].UserGroupID WHERE [_UserGroups].UserID = @UserID AND [_Groups].AdminGroup <> 0")

                        ' The admin-group count is cast to Boolean, so any count above zero
                        ' becomes True; a user in two admin groups gives 2, which is True.
                        mAdmin = CType(cm.ExecuteScalar(), Boolean)

                        cm.CommandText = CleanSQL("SELECT [_Groups].UserGroupName FROM [_UserGroups] INNER JOIN [_Groups] ON [_UserGroups].UserGroupID = [_Groups].UserGroupID WHERE [_UserGroups].UserID = @UserID")

                        CType(da, System.Data.Common.DbDataAdapter).Fill(ds, "_UserGroups")

                        cm.CommandText = CleanSQL("SELECT [_Privileges].ObjectName, [_Privileges].ReadOK, [_Privileges].WriteOK, [_Privileges].DeleteOK, [_Privileges].InsertOK, [_Privileges].WritablePropertyList, [_Privileges].ReadablePropertyList, [_Privileges].InsertablePropertyList, [_Privileges].CustomList FROM ([_UserGroups] INNER JOIN [_Groups] ON  [_UserGroups].UserGroupID = [_Groups].UserGroupID) INNER JOIN [_Privileges] ON [_Groups].UserGroupID = [_Privileges].UserGroupID WHERE [_UserGroups].UserID = @UserID")

                        CType(da, System.Data.Common.DbDataAdapter).Fill(ds, "_Privileges")
                        mUsername = crit.Username
                    Else
                        mUsername = ""
                        mAdmin = False
                        mUserID = Nothing
                    End If
                End If

                ' On failure, mRoles is left unassigned and mPrivileges keeps the empty collection
                ' from the constructor.
                If mUsername <> "" Then

                    ' roles
                    mRoles = TranslateRoles(ds.Tables(1))
                    ' privileges
                    mPrivileges = TranslatePrivileges(ds.Tables(2))

                End If

            Catch ex As Exception

                ' Wraps every failure inside the Try, including cast errors in the translators,
                ' with the original exception kept as the inner exception.
                Throw New CXAppException("An error occur when verify the user.", ex)

            Finally

                cn.Close()

            End Try

        End Sub
        Private Function CleanSQL(ByVal SQL As String) As String
            If DBFunctions.leftM = String.Empty Then DBFunctions.leftM = "["
            If DBFunctions.RightM = String.Empty Then DBFunctions.RightM = "]"
            If DBFunctions.pMark = String.Empty Then DBFunctions.pMark = "@"
            SQL = Replace(SQL, "[", DBFunctions.leftM)
            SQL = Replace(SQL, "]", DBFunctions.RightM)
            SQL = Replace(SQL, "@", DBFunctions.pMark)

            Return SQL
        End Function

        ''' <summary>
        ''' Adds user then pw; for procedures it also adds LoginOK, IsAdmin and UserID as outputs at
        ''' positions 2 to 4, and pwNew at position 5 when a new password is given. The fetch relies
        ''' on this order.
        ''' </summary>
        Private Sub CreateParameters(ByVal crit As Criteria, ByVal cm As IDbCommand, ByVal CreateOutputPrm As Boolean)
            If DBFunctions.pMark = String.Empty Then DBFunctions.pMark = "@"
            Dim prm As System.Data.IDbDataParameter = cm.CreateParameter
            prm.ParameterName = DBFunctions.pMark & "user"
            prm.Value = crit.Username
            cm.Parameters.Add(prm)

            prm = cm.CreateParameter
            prm.ParameterName = DBFunctions.pMark & "pw"
            prm.Value = crit.Password
            cm.Parameters.Add(prm)
            If Not CreateOutputPrm Then Exit Sub

            prm = cm.CreateParameter
            prm.ParameterName = DBFunctions.pMark & "LoginOK"
            prm.Direction = ParameterDirection.Output
            ' The one-unit size fits the flag values read back as LoginOK and IsAdmin.
            prm.Size = 1
            cm.Parameters.Add(prm)

            prm = cm.CreateParameter
            prm.ParameterName = DBFunctions.pMark & "IsAdmin"
            prm.Direction = ParameterDirection.Output
            prm.Size = 1
            cm.Parameters.Add(prm)

            prm = cm.CreateParameter
            prm.ParameterName = DBFunctions.pMark & "UserID"
            prm.Direction = ParameterDirection.Output
            prm.DbType = DbType.Int32
            cm.Parameters.Add(prm)

            If crit.NewPassword IsNot Nothing Then
                prm = cm.CreateParameter
                prm.ParameterName = DBFunctions.pMark & "pwNew"
                prm.Value = crit.NewPassword
                cm.Parameters.Add(prm)
            End If


        End Sub

#Region " Translators "
        Private Function TranslateRoles(ByVal dt As DataTable) As String()
            ' A VB array declaration gives the upper bound, so this has Count+1 slots. With 3 rows
            ' and one null, 4 slots exist and the last two stay Nothing.
            Dim roles(dt.Rows.Count) As String
            Dim index As Integer = 0
            Dim dr As DataRow

            For Each dr In dt.Rows
                If Not dr.IsNull(0) Then
                    roles(index) = CType(dr.Item(0), String)
                    index = index + 1
                End If
            Next
            Return roles

        End Function

        ''' <summary>
        ''' Combines each row's four OK columns into one flag value, for example ReadOK and WriteOK
        ''' give ipRead Or ipWrite. It stores that under ObjectName, together with a nested
        ''' per-property collection built from the three list columns.
        ''' </summary>
        Private Function TranslatePrivileges(ByVal dt As DataTable) As CXBusinessIdentityPrivileges

            Dim tmp As New CXBusinessIdentityPrivileges
            Dim dr As DataRow
            Dim bt As IdentityPrivilegeConstant

            For Each dr In dt.Rows
                bt = 0
                'construct the privilege integer
                If CType(dr("ReadOK"), Boolean) = True Then bt = bt Or IdentityPrivilegeConstant.ipRead
                If CType(dr("WriteOK"), Boolean) = True Then bt = bt Or IdentityPrivilegeConstant.ipWrite
                If CType(dr("InsertOK"), Boolean) = True Then bt = bt Or IdentityPrivilegeConstant.ipInsert
                If CType(dr("DeleteOK"), Boolean) = True Then bt = bt Or IdentityPrivilegeConstant.ipDelete

                tmp.Add(CType(dr("ObjectName"), String), bt, TranslatePrivileges(DBNullToString(dr, "WritablePropertyList"), DBNullToString(dr, "ReadablePropertyList"), DBNullToString(dr, "InsertablePropertyList")))

            Next
            Return tmp
        End Function

        ''' <summary>
        ''' A DBNull becomes "", which Split turns into a single empty element that the list
        ''' translator skips.
        ''' </summary>
        Private Function DBNullToString(ByVal dr As DataRow, ByVal columnName As String) As String
            If dr.IsNull(columnName) Then Return String.Empty
            Return dr(columnName)
        End Function

        ''' <summary>
        ''' Splits each comma-separated property list and adds every non-empty name with a single
        ''' flag and no nested privileges. Split does not trim, so "Name, Price" stores " Price"
        ''' with its leading space.
        ''' </summary>
        Private Function TranslatePrivileges(ByVal WriteList As String, ByVal ReadList As String, ByVal InsertList As String) As CXBusinessIdentityPrivileges

            Dim strW() As String
            Dim strI() As String
            Dim strR() As String
            Dim StrK As String

            strW = Split(WriteList, ",")


            strR = Split(ReadList, ",")
            strI = Split(InsertList, ",")


            Dim tmp As New CXBusinessIdentityPrivileges

            For Each StrK In strW
                ' Skips the empty strings left by empty lists and by doubled or trailing commas.
                If StrK <> "" Then tmp.Add(StrK, IdentityPrivilegeConstant.ipWrite, Nothing)
            Next
            For Each StrK In strR
                If StrK <> "" Then tmp.Add(StrK, IdentityPrivilegeConstant.ipRead, Nothing)
            Next
            For Each StrK In strI
                If StrK <> "" Then tmp.Add(StrK, IdentityPrivilegeConstant.ipInsert, Nothing)
            Next

            Return tmp
        End Function

#End Region


#End Region


    End Class

End Namespace
