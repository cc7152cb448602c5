Option Explicit On 

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Text
Imports Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Security.Principal


''' <summary>
''' Every member is Shared, so the class keeps no per-instance state. The only mutable shared
''' state is leftM, RightM and pMark. Several builders overwrite these with "[", "]" and "@"
''' when configuration leaves them empty, so after the first such call those defaults stay in
''' place for every later call in the application domain.
''' </summary>
Friend Class DBFunctions
    Private Const PK_PREFIX As String = "OLD___"
    ''' <summary>
    ''' Suffix of the flag property that LoadRelatedChildren sets to True after filling a child
    ''' property, e.g. Lines is paired with LinesIsLoaded. Every business object whose children
    ''' are loaded that way needs such a property, public or not.
    ''' </summary>
    Private Const ISLOADED_FLAG As String = "IsLoaded"
    ''' <summary>
    ''' Quote marks placed around table and column names when joins are built; they are read
    ''' once, when the type initializes. A missing key compares equal to String.Empty in Visual
    ''' Basic, so the builders then fall back to "[" and "]".
    ''' </summary>
    Public Shared leftM As String = Configuration.ConfigurationSettings.AppSettings("SQLleftMark")
    Public Shared RightM As String = Configuration.ConfigurationSettings.AppSettings("SQLRightMark")
    ''' <summary>
    ''' Prefix for command parameter names; when the setting is missing or empty, the write and
    ''' stored-procedure helpers use "@". DBInsert and DBUpdate map output parameter names back
    ''' to properties by dropping exactly one leading character, which matches a one-character
    ''' mark.
    ''' </summary>
    Public Shared pMark As String = Configuration.ConfigurationSettings.AppSettings("SQLParameterMark")
    ''' <summary>
    ''' Resource manager over the VelreLor.StringTable resources embedded in the same assembly
    ''' as this class.
    ''' </summary>
    Public Shared StringResMgr As _
        Resources.ResourceManager = New _
        Resources.ResourceManager("VelreLor.StringTable", GetType(DBFunctions).Module.Assembly)

    ''' <summary>
    ''' Describes how one business type maps to reader columns: GetObjectMap fills it and
    ''' DataReaderToObject consumes it. Props, PropAttrs and IsPropDateType are parallel arrays
    ''' indexed 0 to lPropCount - 1, so entry i of each describes the same backing field.
    ''' childProps holds lchildPropCount link properties. Being a Structure, the map is returned
    ''' and passed by value.
    ''' </summary>
    Private Structure ObjectMap
        ''' <summary>
        ''' Link properties whose child objects or collections DataReaderToObject loads after
        ''' the scalar fields; left empty when the map is built with nLevel 0.
        ''' </summary>
        Dim childProps As PropertyInfo()
        Dim lchildPropCount As Integer
        ''' <summary>
        ''' Backing fields, not properties, receive the column values, so loading writes around
        ''' any logic in the property setters.
        ''' </summary>
        Dim Props() As FieldInfo
        Dim PropAttrs() As CustomAttribute.CXDBFieldAttribute
        ''' <summary>
        ''' True where the mapped property is date-typed. In that case the value goes into the
        ''' field's SmartDate Text instead of through Convert.ChangeType.
        ''' </summary>
        Dim IsPropDateType() As Boolean
        Dim lPropCount As Integer
        ''' <summary>
        ''' Set for types deriving from CSLA.ReadOnlyBase. Such objects get no OLD___ key
        ''' copies, and the field walk stops at ReadOnlyBaseDerived instead of
        ''' BusinessBaseDerived.
        ''' </summary>
        Dim IsReadOnlyBase As Boolean
    End Structure


    ''' <summary>
    ''' True only when the Authentication application setting equals "VelreLor". Every
    ''' permission check below, GetPrincipal and the field filtering in DBSelectFieldSQL return
    ''' early or do nothing when it is False, so with any other setting, or none, this class
    ''' checks no rights at all.
    ''' </summary>
    Friend Shared Function IsCustomAuthentication() As Boolean
        If System.Configuration.ConfigurationSettings.AppSettings("Authentication") = "VelreLor" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing, rather than the thread's Windows or generic principal, when custom
    ''' authentication is off, so callers must test for Nothing before using the result.
    ''' </summary>
    Friend Shared Function GetPrincipal() As System.Security.Principal.IPrincipal
        If Not IsCustomAuthentication() Then
            Return Nothing
        End If

        Return System.Threading.Thread.CurrentPrincipal
    End Function


    ''' <summary>
    ''' Combines the caller's filters with the restrictions the collection reports for the
    ''' current user. When either side is Nothing or has no entries, the other side is returned
    ''' as it is, so the result is Nothing when both are missing. Only when both hold entries is
    ''' a new CXFilters built, receiving the caller's set first and the user's set second.
    ''' </summary>
    Friend Shared Function AddUserLimits(ByVal udFilters As Filters.CXFilters, _
                                  ByVal objBO As ICXBusinessCollectionBase) As Filters.CXFilters

        Dim sFilters As Filters.CXFilters
        Dim cFilters As Filters.CXFilters

        ' CurrentUserLimits is read once, and its own emptiness is tested before the caller's,
        ' so user limits that exist always reach the result, alone or combined.
        sFilters = objBO.CurrentUserLimits

        If sFilters Is Nothing Then
            Return udFilters
        End If

        If sFilters.Count = 0 Then
            Return udFilters
        End If

        If udFilters Is Nothing Then
            Return sFilters
        End If

        If udFilters.Count = 0 Then
            Return sFilters
        End If
        cFilters = New Filters.CXFilters

        cFilters.Add(udFilters)
        cFilters.Add(sFilters)
        Return cFilters

    End Function

    ''' <summary>
    ''' Throws a security exception when custom authentication is on and the current principal
    ''' lacks create rights for ObjectName. With custom authentication on,
    ''' Thread.CurrentPrincipal must be a Security.CXBusinessPrincipal; otherwise CType raises
    ''' InvalidCastException before any right is checked.
    ''' </summary>
    Public Shared Sub CheckCreateOK(ByVal ObjectName As String)
        If Not IsCustomAuthentication() Then
            Exit Sub
        End If
        Dim principal As Security.CXBusinessPrincipal
        principal = CType(System.Threading.Thread.CurrentPrincipal(), Security.CXBusinessPrincipal)
        If Not principal.CreateOK(ObjectName) Then
            Throw CXAppSecurityException.NewSecurityException(CXAppSecurityException.SecurityErrorConstant.seNotCreateOK, ObjectName, "")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as CheckCreateOK: asks the principal's ReadOK for ObjectName and raises
    ''' seNotReadOK on refusal.
    ''' </summary>
    Public Shared Sub CheckReadOK(ByVal ObjectName As String)
        If Not IsCustomAuthentication() Then
            Exit Sub
        End If
        Dim principal As Security.CXBusinessPrincipal
        principal = CType(System.Threading.Thread.CurrentPrincipal(), Security.CXBusinessPrincipal)
        If Not principal.ReadOK(ObjectName) Then
            Throw CXAppSecurityException.NewSecurityException(CXAppSecurityException.SecurityErrorConstant.seNotReadOK, ObjectName, "")
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for delete rights, raising seNotDeleteOK. CheckUpdateOK repeats this test
    ''' for objects already marked deleted.
    ''' </summary>
    Public Shared Sub CheckDeleteOK(ByVal ObjectName As String)
        If Not IsCustomAuthentication() Then
            Exit Sub
        End If
        Dim principal As Security.CXBusinessPrincipal
        principal = CType(System.Threading.Thread.CurrentPrincipal(), Security.CXBusinessPrincipal)
        If Not principal.DeleteOK(ObjectName) Then
            Throw CXAppSecurityException.NewSecurityException(CXAppSecurityException.SecurityErrorConstant.seNotDeleteOK, ObjectName, "")
        End If
    End Sub

    ''' <summary>
    ''' Chooses which right to test from the object's state, using its runtime class short name,
    ''' e.g. "Order" rather than a namespace-qualified name. IsDeleted is tested first, so an
    ''' object that is both new and deleted needs delete rights. IsNew comes next and needs
    ''' insert rights; anything else needs write rights. SaveChildObject calls this for single
    ''' child objects before saving them.
    ''' </summary>
    Public Shared Sub CheckUpdateOK(ByVal objBO As BusinessBaseDerived)
        Dim ObjectName As String
        Dim principal As Security.CXBusinessPrincipal
        ' The type name is read before the authentication test, so objBO must not be Nothing
        ' even when custom authentication is off.
        ObjectName = objBO.GetType.Name
        If Not IsCustomAuthentication() Then
            Exit Sub
        End If
        principal = CType(System.Threading.Thread.CurrentPrincipal(), Security.CXBusinessPrincipal)
        If objBO.IsDeleted Then
            If Not principal.DeleteOK(ObjectName) Then
                Throw CXAppSecurityException.NewSecurityException(CXAppSecurityException.SecurityErrorConstant.seNotDeleteOK, ObjectName, "")
            End If

        ElseIf objBO.IsNew Then
            If Not principal.InsertOK(ObjectName) Then
                Throw CXAppSecurityException.NewSecurityException(CXAppSecurityException.SecurityErrorConstant.seNotInsertOK, ObjectName, "")
            End If
        Else
            If Not principal.WriteOK(ObjectName) Then
                Throw CXAppSecurityException.NewSecurityException(CXAppSecurityException.SecurityErrorConstant.seNotWriteOK, ObjectName, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' The integer from CXDBFieldAttribute.DataType is assigned to OleDbType or SqlDbType,
    ''' depending on the parameter class, through implicit Integer-to-enum conversion. The same
    ''' number means different types in the two enums, so attribute codes must be written for
    ''' the provider that DatabaseHelper creates. Parameters of any other provider get no type
    ''' here.
    ''' </summary>
    Public Shared Sub SetParameterDBType(ByVal prm As IDataParameter, ByVal value As Integer)
        Dim t As Type

        t = prm.GetType
        If TypeOf prm Is OleDb.OleDbParameter Then
            CType(prm, OleDb.OleDbParameter).OleDbType = value
        ElseIf TypeOf prm Is SqlClient.SqlParameter Then
            CType(prm, SqlClient.SqlParameter).SqlDbType = value
        End If

    End Sub
    ''' <summary>
    ''' Looks up an instance field by name, public or not, ignoring case, and returns Nothing
    ''' when it is absent. Reflection does not return private fields declared on a base class
    ''' through a derived type, so companion fields found this way must be visible from the
    ''' runtime type.
    ''' </summary>
    Private Shared Function GetField(ByVal ObjectType As Type, ByVal FieldName As String) As FieldInfo
        Return ObjectType.GetField(FieldName, BindingFlags.Instance Or _
                                              BindingFlags.Public Or _
                                              BindingFlags.NonPublic Or _
                                              BindingFlags.IgnoreCase)
    End Function

    ''' <summary>
    ''' Looks up an instance property by name, public or not, ignoring case, and returns Nothing
    ''' when it is absent. Callers across this class use the result directly, so the named
    ''' property, including each OLD___ companion, has to exist.
    ''' </summary>
    Public Shared Function GetProperty(ByVal ObjectType As Type, ByVal PropertyName As String) As PropertyInfo
        Return ObjectType.GetProperty(PropertyName, BindingFlags.Instance Or _
                                                    BindingFlags.Public Or _
                                                    BindingFlags.NonPublic Or _
                                                    BindingFlags.IgnoreCase)
    End Function

    ''' <summary>
    ''' Searches the runtime type, then each base type in turn, for a property with this name
    ''' (ignoring case) that carries a CXDBFieldAttribute. A same-named property without the
    ''' attribute does not stop the search. If nothing matches before CSLA.BusinessBase is
    ''' reached, the function falls through and returns Nothing. DBUpdateByProp uses it to turn
    ''' dirty-field names into mapped properties.
    ''' </summary>
    Public Shared Function GetDBFieldProperty(ByVal ObjectType As Type, ByVal PropertyName As String) As PropertyInfo
        Dim BusinessBase As Type
        Dim oType As Type
        BusinessBase = GetType(CSLA.BusinessBase)
        oType = ObjectType

        ' Do...Loop While tests after the body, so ObjectType itself is always searched before
        ' the base-type check runs.
        Do
            Dim prop As PropertyInfo = oType.GetProperty(PropertyName, BindingFlags.Instance Or _
                                           BindingFlags.Public Or _
                                           BindingFlags.NonPublic Or _
                                           BindingFlags.IgnoreCase)
            If prop IsNot Nothing AndAlso CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(prop) IsNot Nothing Then
                Return prop
            End If
            oType = oType.BaseType
        Loop While oType IsNot BusinessBase
    End Function

    ''' <summary>
    ''' Sets a public instance property by its exact, case-sensitive name. Unlike GetProperty
    ''' above, this lookup finds no non-public members and no differently cased names.
    ''' </summary>
    Public Shared Sub SetObjectValue(ByRef objBO As Object, ByVal PropertyName As String, ByVal value As Object)
        Dim prop As PropertyInfo

        prop = objBO.GetType.GetProperty(PropertyName, BindingFlags.Instance Or _
                                                       BindingFlags.Public)
        prop.SetValue(objBO, value, Nothing)

    End Sub

    ''' <summary>
    ''' Reads a public instance property by its exact, case-sensitive name, with the same lookup
    ''' limits as SetObjectValue.
    ''' </summary>
    Public Shared Function GetObjectValue(ByRef objBO As Object, ByVal PropertyName As String) As Object
        Dim prop As PropertyInfo

        prop = objBO.GetType.GetProperty(PropertyName, BindingFlags.Instance Or _
                                                       BindingFlags.Public)
        Return prop.GetValue(objBO, Nothing)

    End Function


    ''' <summary>
    ''' Invokes a named instance method by reflection and unwraps failures. Invoke reports the
    ''' method's own error wrapped in TargetInvocationException, and GetBaseException returns
    ''' the innermost exception, so callers see the original type. An overloaded name makes
    ''' GetMethod throw AmbiguousMatchException before the Try, so methods called this way need
    ''' a single overload.
    ''' </summary>
    Private Shared Function CallMethod(ByVal obj As Object, _
                                       ByVal method As String, _
                                       ByVal ParamArray params() As Object) As Object
        Dim minfo As MethodInfo
        minfo = GetMethod(obj.GetType, method)
        Try
            Return minfo.Invoke(obj, params)
        Catch ex As Exception
            Throw ex.GetBaseException
        End Try
    End Function

    ''' <summary>
    ''' Finds public and non-public instance methods. FlattenHierarchy affects only static
    ''' members, and private methods declared solely on a base class are not returned through
    ''' the derived type.
    ''' </summary>
    Private Shared Function GetMethod(ByVal ObjectType As Type, ByVal method As String) As MethodInfo
        Return ObjectType.GetMethod(method, BindingFlags.Instance Or _
                                            BindingFlags.NonPublic Or _
                                            BindingFlags.FlattenHierarchy Or _
                                            BindingFlags.Public)
    End Function


    ''' <summary>
    ''' Reports whether Value is too long for the mapped column. It returns True only when all
    ''' of these hold: the property is a String, it is not date-typed, its CXDBFieldAttribute
    ''' has a DataType other than 201 or 203, its Size is nonzero, and Len(Value) exceeds that
    ''' Size. MaxLen is written only on that last path; every other path leaves it unchanged and
    ''' returns False. Example: with Size 10, an 11-character value sets MaxLen to 10 and
    ''' returns True, and a 3-character value sets MaxLen to 10 and returns False.
    ''' </summary>
    Public Shared Function IsFieldExceedMaxLength(ByVal objBO As CSLA.BusinessBase, _
                                                  ByVal PropertyName As String, _
                                                  ByVal Value As Object, _
                                                  ByRef MaxLen As Integer) As Boolean
        Dim objPInfo As PropertyInfo
        Dim attDBField As CustomAttribute.CXDBFieldAttribute

        ' PropertyName is resolved ignoring case, public or not, and must name an existing
        ' property.
        objPInfo = GetProperty(objBO.GetType, PropertyName)

        If objPInfo.PropertyType IsNot GetType(String) Then
            Return False
        End If

        If CustomAttribute.IsDateTypeAttribute.GetIsDateTypeAttribute(objPInfo) IsNot Nothing Then
            Return False
        End If

        attDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objPInfo)
        If attDBField Is Nothing Then
            Return False
        End If

        ' For DataType codes 201 and 203 no limit is applied, and the function falls through
        ' to its default of False.
        Select Case attDBField.DataType

            Case 201, 203
                'do nothing
            Case Else
                If attDBField.Size <> 0 Then
                    MaxLen = attDBField.Size
                    ' Len of a Nothing string is 0, so a Nothing value never counts as too
                    ' long.
                    Return Len(CStr(Value)) > MaxLen
                End If
        End Select
    End Function


    ''' <summary>
    ''' Always throws, so a caller that reaches this call never runs the lines after it that
    ''' would use the missing table attribute.
    ''' </summary>
    Private Shared Sub ThrowTableAttrException(ByVal currentType As Type)
        Throw New CXAppException("Table attribute for """ & currentType.FullName & """ is not properly defined.")
    End Sub

    Public Shared Sub DeleteObject(ByVal currentType As Type, ByVal Filters As Filters.CXFilters, ByVal nLevel As Integer, _
                                   Optional ByVal conn As IDbConnection = Nothing, Optional ByVal comd As IDbCommand = Nothing, Optional ByVal parents As Stack = Nothing)

    End Sub
    ''' <summary>
    ''' Deletes one stored row identified by a Criteria, without loading the object. It opens
    ''' its own connection, starts a ReadCommitted transaction unless the MTSTransaction setting
    ''' is True, and builds one input parameter per key property from crit. It then runs either
    ''' the table's delete procedure or a DELETE statement. Commit, logging and closing follow
    ''' in the Try block; on failure the transaction is rolled back and a CXAppException wraps
    ''' the cause.
    ''' </summary>
    Public Shared Sub DeleteObject(ByVal currentType As Type, ByVal crit As Criteria)
        Dim UseStoredProcedure As Boolean
        Dim BusinessBase As Type
        Dim objType As Type
        Dim strSrcTable As String
        Dim sqlConn As IDbConnection
        Dim sqlComd As IDbCommand
        Dim DBTable As CustomAttribute.CXDBTableAttribute
        Dim objPInfo As PropertyInfo
        Dim objPInfos As PropertyInfo()
        Dim AddWithValue As Boolean
        Dim prm As IDbDataParameter
        Dim ProcParams As Hashtable
        Dim sqlTrans As IDbTransaction
        Dim attDBField As CustomAttribute.CXDBFieldAttribute
        Dim sqlHelper As CustomAttribute.CXDBFieldSQLHelper
        Dim attpDate As CustomAttribute.IsDateTypeAttribute
        Dim i As Integer

        BusinessBase = GetType(CSLA.BusinessBase)
        objType = currentType
        sqlConn = DatabaseHelper.CreateDbConnection
        sqlComd = DatabaseHelper.CreateDbCommand
        ' AddWithValue holds the MTSTransaction setting. When it is True, this method never
        ' begins, commits or rolls back a transaction.
        AddWithValue = CType(Configuration.ConfigurationSettings.AppSettings("MTSTransaction"), Boolean)

        sqlConn.Open()
        Try
        sqlComd.Connection = sqlConn

        If Not AddWithValue Then
            ' Commit and Rollback below are guarded by the same AddWithValue test, so sqlTrans
            ' is touched only when it was created here.
            sqlTrans = sqlConn.BeginTransaction(IsolationLevel.ReadCommitted)
            sqlComd.Transaction = sqlTrans
        End If

        DBTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(currentType)
        If DBTable Is Nothing Then
            ThrowTableAttrException(currentType)
        End If
        ' Chosen by the attribute's class: a CXDBTableWithSPAttribute means stored procedures,
        ' and any other table attribute means generated SQL.
        UseStoredProcedure = DBFunctions.UseStoredProcedure(DBTable)
        strSrcTable = DBTable.TableName
        ' Only one of sqlHelper and ProcParams is created, matching the command style chosen
        ' above.
        If Not UseStoredProcedure Then
            sqlHelper = New CustomAttribute.CXDBFieldSQLHelper
        Else
            ProcParams = New Hashtable
        End If

        ' Walks the concrete type and each base class down to CSLA.BusinessBase. The
        ' DeclaringType test below keeps each property to the level that declares it, so
        ' inherited keys are processed exactly once.
        While currentType IsNot BusinessBase

            objPInfos = currentType.GetProperties(BindingFlags.Instance Or _
                                                BindingFlags.Public Or _
                                                BindingFlags.NonPublic)

            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is currentType Then
                    attDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objPInfo)
                    If attDBField IsNot Nothing Then
                        If CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey) Then
                            If Not UseStoredProcedure Then
                                sqlHelper.Enqueue(attDBField)
                            End If
                            prm = DatabaseHelper.CreateDbParameter
                            With prm
                                ' Parameters here are named "@" plus the property name,
                                ' whatever pMark holds, so the key parameters of a delete
                                ' procedure carry the property names.
                                .ParameterName = "@" & objPInfo.Name
                                SetParameterDBType(prm, attDBField.DataType)
                                .Size = attDBField.Size
                                .Direction = ParameterDirection.Input
                                If attDBField.Scale <> 0 Then
                                    .Scale = attDBField.Scale
                                End If
                                If attDBField.Precision <> 0 Then
                                    .Precision = attDBField.Precision
                                End If
                                ' Date-typed keys are converted from their criteria text with
                                ' CDate. With TimeOnly, the date part is replaced by
                                ' TimeOnly's fixed base day, e.g. a value at 14:30:05.250
                                ' becomes 14:30:05 on that day.
                                attpDate = CustomAttribute.IsDateTypeAttribute.GetIsDateTypeAttribute(objPInfo)
                                If attpDate IsNot Nothing Then
                                    If attpDate.TimeOnly Then
                                        .Value = TimeOnly(CDate(CStr(crit(objPInfo.Name))))
                                    Else
                                        .Value = CDate(CStr(crit(objPInfo.Name)))
                                    End If
                                Else
                                    .Value = crit(objPInfo.Name)
                                End If

                            End With

                            ' Keyed by SPKeyOrdinal as text; Hashtable.Add throws
                            ' ArgumentException if two key properties share an ordinal.
                            If UseStoredProcedure Then
                                ProcParams.Add(attDBField.SPKeyOrdinal.ToString, prm)
                            Else
                                sqlComd.Parameters.Add(prm)
                            End If
                        End If
                    End If
                End If

            Next
            currentType = currentType.BaseType
        End While

        ' Parameters are fetched by the keys "0", "1" and so on up to Count - 1, so the
        ' procedure's key ordinals must run from 0 without gaps. For example, ordinals 0 and 1
        ' add the two keys in that order, whatever order the properties were visited in.
        If UseStoredProcedure Then
            For i = 0 To ProcParams.Count - 1
                sqlComd.Parameters.Add(ProcParams(i.ToString))
            Next
            sqlComd.CommandType = CommandType.StoredProcedure
            ' The cast holds because UseStoredProcedure is True only for a
            ' CXDBTableWithSPAttribute.
            sqlComd.CommandText = CType(DBTable, CustomAttribute.CXDBTableWithSPAttribute).DeleteStoredProcedure
        Else
            sqlComd.CommandType = CommandType.Text
            ' The WHERE text comes from ObjectToFilters: one equality filter per key property,
            ' with values read from crit, rendered by the filter set with the command passed
            ' along.
            sqlComd.CommandText = "DELETE FROM " & strSrcTable & "  " & DBFunctions.WhereClause(ObjectToFilters(objType, crit), DBTable.TableName, sqlComd)
        End If

            ' Log entries are written only after the commit succeeds. The criteria text and
            ' the type name identify the deleted row.
            sqlComd.ExecuteNonQuery()
            If Not AddWithValue Then
                sqlTrans.Commit()
            End If
            CXEventLog.WriteEntry(crit.ToString & " has been deleted.")
            CXEventLog.WriteLogEntry(CXEventLog.UserActionConstants.uaDelete, objType.Name)
        Catch ex As Exception
            If Not AddWithValue AndAlso sqlTrans IsNot Nothing Then
                sqlTrans.Rollback()
            End If
            ' When this method owns the transaction, a failure rolls it back. The original
            ' exception is kept as the inner exception of the CXAppException.
            Throw New CXAppException("Failed to delete record", ex)
        Finally
            ' The connection is always closed here, whether the delete succeeded or not.
            sqlConn.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Keeps only the hour, minute and second of dt, placed on a fixed base day, so time-only
    ''' columns compare by time of day. Milliseconds and the original date are dropped.
    ''' </summary>
    Private Shared Function TimeOnly(ByVal dt As Date) As Date
        Dim nd As Date

        nd = New DateTime(1800, 1, 1, dt.Hour, dt.Minute, dt.Second)
        Return nd
    End Function
    ''' <summary>
    ''' Marks every linked child for deletion in memory. For each public property declared on
    ''' each level that has link attributes, Delete is called on every item of a child
    ''' collection, or on the single child object. Nothing is written to the database here.
    ''' Children reached through non-public properties, or through properties without link
    ''' attributes, are left as they are.
    ''' </summary>
    Public Shared Sub MarkDeleteChildObject(ByVal objBO As Object)
        Dim objPInfo As PropertyInfo
        Dim objPInfos As PropertyInfo()
        Dim objtype As Type
        Dim objLinkAtts() As CustomAttribute.CXLinkPropertyAttribute
        Dim Cbo As CSLA.BusinessCollectionBase
        Dim ObjBase As CSLA.BusinessBase
        Dim ci As IEnumerator

        objtype = objBO.GetType

        ' The loop stops at CSLA.BusinessBase, so properties declared by the framework base
        ' class are never visited.
        While objtype IsNot GetType(CSLA.BusinessBase)
            objPInfos = objtype.GetProperties(BindingFlags.Instance Or _
                                              BindingFlags.Public)
            For Each objPInfo In objPInfos
                objLinkAtts = Nothing
                If objPInfo.DeclaringType Is objtype Then
                    If objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessCollectionBase)) Then
                        objLinkAtts = CustomAttribute.CXLinkPropertyAttribute.GetLinkProperties(objPInfo)
                        If objLinkAtts IsNot Nothing Then
                            Cbo = CType(objPInfo.GetValue(objBO, Nothing), CSLA.BusinessCollectionBase)
                            ci = Cbo.GetEnumerator
                            While ci.MoveNext

                                ObjBase = CType(ci.Current, CSLA.BusinessBase)
                                ObjBase.Delete()
                            End While
                        End If
                    ElseIf objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessBase)) Then
                        objLinkAtts = CustomAttribute.CXLinkPropertyAttribute.GetLinkProperties(objPInfo)
                        If objLinkAtts IsNot Nothing Then
                            ObjBase = CType(objPInfo.GetValue(objBO, Nothing), CSLA.BusinessBase)
                            ObjBase.Delete()
                        End If
                    End If
                End If
            Next

            objtype = objtype.BaseType
        End While
    End Sub


    ''' <summary>
    ''' Turns a property value into what is sent to the database. Nothing becomes DBNull, and so
    ''' does any value equal to the property's NullValueAttribute value; everything else passes
    ''' through. Object.Equals compares type as well as value, so an Integer 0 matches a
    ''' NullValue of Integer 0 but not one of Long 0. Example: with NullValue 0, a value of 0
    ''' gives DBNull and a value of 5 gives 5.
    ''' </summary>
    Private Shared Function ValueNullCheck(ByVal val As Object, ByVal Prop As PropertyInfo) As Object
        Dim attNull As CustomAttribute.NullValueAttribute

        If val Is Nothing Then
            Return DBNull.Value
        End If
        attNull = CustomAttribute.NullValueAttribute.GetNullValueAttribute(Prop)
        If attNull Is Nothing Then
            Return val
        End If
        If Object.Equals(val, attNull.NullValue) Then
            Return DBNull.Value
        End If
        Return val
    End Function


    ''' <summary>
    ''' Deletes the stored row for one object inside the caller's connection and transaction,
    ''' using the command that SaveObject creates. Key values come from the OLD___ companion
    ''' properties, which hold the keys as last loaded or saved, so a key changed in memory
    ''' still deletes the row that is stored. After execution the object is marked new.
    ''' </summary>
    Private Shared Sub DBDelete(ByVal objBO As BusinessBaseDerived, ByRef cmd As IDbCommand)
        Dim objType As Type
        Dim sqlHelper As CustomAttribute.CXDBFieldSQLHelper
        Dim objPInfos As PropertyInfo()
        Dim UseStoredProcedure As Boolean
        Dim BusinessBase As Type
        Dim objPInfo As PropertyInfo
        Dim objPKPInfo As PropertyInfo
        Dim DBTable As CustomAttribute.CXDBTableAttribute
        Dim prm As IDbDataParameter
        Dim strSrcTable As String
        Dim attDBField As CustomAttribute.CXDBFieldAttribute
        Dim attpDate As CustomAttribute.IsDateTypeAttribute
        Dim ProcParams As Hashtable
        Dim i As Integer

        objType = objBO.GetType
        DBTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(objType)
        If DBTable Is Nothing Then
            ThrowTableAttrException(objType)
        End If

        If pMark = String.Empty Then
            pMark = "@"
        End If
        UseStoredProcedure = DBFunctions.UseStoredProcedure(DBTable)
        strSrcTable = DBTable.TableName
        BusinessBase = GetType(CSLA.BusinessBase)

        If Not UseStoredProcedure Then
            sqlHelper = New CustomAttribute.CXDBFieldSQLHelper
        Else
            ProcParams = New Hashtable
        End If

        While objType IsNot BusinessBase

            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                              BindingFlags.NonPublic Or _
                                              BindingFlags.Instance)

            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then

                    attDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objPInfo)
                    If attDBField IsNot Nothing Then
                        If CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey) Then
                            If Not UseStoredProcedure Then
                                sqlHelper.Enqueue(attDBField)
                            End If
                            prm = DatabaseHelper.CreateDbParameter
                            With prm
                                ' Parameter names are the mark plus the column name with
                                ' spaces turned into underscores, e.g. with mark @, column
                                ' "Order No" becomes @Order_No.
                                .ParameterName = pMark & attDBField.DBFieldName.Replace(" ", "_")
                                SetParameterDBType(prm, attDBField.DataType)
                                If attDBField.Size <> 0 Then
                                    .Size = attDBField.Size
                                End If
                                .Direction = ParameterDirection.Input
                                If attDBField.Scale <> 0 Then
                                    .Scale = attDBField.Scale
                                End If
                                If attDBField.Precision <> 0 Then
                                    .Precision = attDBField.Precision
                                End If
                                ' The companion is looked up as the property name plus OLD___,
                                ' e.g. OrderID becomes OrderIDOLD___, and it must exist for
                                ' every key property.
                                objPKPInfo = GetProperty(objBO.GetType, objPInfo.Name & PK_PREFIX)
                                attpDate = CustomAttribute.IsDateTypeAttribute.GetIsDateTypeAttribute(objPInfo)
                                If attpDate IsNot Nothing Then
                                    ' Date-typed keys are read through GetSmartDateDBValue on
                                    ' the companion. That function finds the SmartDate field
                                    ' attributed to the companion and turns an empty date into
                                    ' DBNull.
                                    .Value = GetSmartDateDBValue(objPKPInfo, objBO, attpDate.TimeOnly)
                                Else
                                    .Value = objPKPInfo.GetValue((objBO), Nothing)
                                End If

                            End With

                            ' Stored-procedure parameters are collected by SPKeyOrdinal and
                            ' added in ordinal order below. For generated SQL they go straight
                            ' onto the command in the order the properties are visited.
                            If UseStoredProcedure Then
                                ProcParams.Add(attDBField.SPKeyOrdinal.ToString, prm)
                            Else
                                cmd.Parameters.Add(prm)
                            End If

                        End If
                    End If
                End If
            Next
            objType = objType.BaseType

        End While

        If UseStoredProcedure Then
            For i = 0 To ProcParams.Count - 1
                cmd.Parameters.Add(ProcParams(i.ToString))
            Next

            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = CType(DBTable, CustomAttribute.CXDBTableWithSPAttribute).DeleteStoredProcedure
        Else
            cmd.CommandType = CommandType.Text
            ' The condition list is rendered by sqlHelper from the queued key attributes,
            ' joined with AND, and must refer to the same parameter names built above.
            cmd.CommandText = "DELETE FROM " & strSrcTable & "  Where " & sqlHelper.FieldUpdateSQL(" AND ")
        End If

        ' A DBCommandTimeOut of 0 leaves the command's own default timeout in place; every
        ' command in this class follows the same rule.
        If objBO.DBCommandTimeOut <> 0 Then
            cmd.CommandTimeout = objBO.DBCommandTimeOut
        End If

        cmd.ExecuteNonQuery()

        CXEventLog.WriteEntry(objBO.ToString & " has been deleted.")
        CXEventLog.WriteLogEntry(CXEventLog.UserActionConstants.uaDelete, objBO.GetType.Name)
        objBO.MarkNew()
    End Sub

    Private Shared Sub DBInsert(ByRef objBO As BusinessBaseDerived, ByRef cmd As IDbCommand)
        Dim objType As Type
        Dim sqlHelper As CustomAttribute.CXDBFieldSQLHelper
        Dim sqlHelperFlds As CustomAttribute.CXDBFieldSQLHelper
        Dim objPInfos As PropertyInfo()
        Dim UseStoredProcedure As Boolean
        Dim BusinessBase As Type
        Dim objPInfo As PropertyInfo
        Dim DBTable As CustomAttribute.CXDBTableAttribute
        Dim prm As IDbDataParameter
        Dim prmInsert As IDbDataParameter
        Dim UseWithValue As Boolean
        Dim strAutoKey As String
        Dim strSrcTable As String
        Dim attDBField As CustomAttribute.CXDBFieldAttribute
        Dim attpDate As CustomAttribute.IsDateTypeAttribute
        Dim ProcParams As SortedList
        Dim KeyList As New Queue
        Dim i As Integer
        Dim KeyValue As Integer
        Dim prmSet As PropertyInfo

        objType = objBO.GetType
        DBTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(objType)
        If DBTable Is Nothing Then
            ThrowTableAttrException(objType)
        End If
        UseStoredProcedure = DBFunctions.UseStoredProcedure(DBTable)
        UseWithValue = False

        ' The defaults for the quote marks and the parameter mark are written back into the
        ' shared fields, so every later call sees them too.
        If leftM = String.Empty Then
            leftM = "["
        End If
        If RightM = String.Empty Then
            RightM = "]"
        End If
        If pMark = String.Empty Then
            pMark = "@"
        End If
        strSrcTable = DBTable.TableName
        ' sqlHelper and sqlHelperFlds receive the same attributes in the same order. One
        ' renders the column list and the other the VALUES list, so columns and values stay
        ' aligned.
        If Not UseStoredProcedure Then
            sqlHelper = New CustomAttribute.CXDBFieldSQLHelper
            sqlHelperFlds = New CustomAttribute.CXDBFieldSQLHelper
        Else
            ' Keyed by SPUpdateOrdinal as text; GetByIndex below hands the parameters out in
            ' the list's sorted key order, and Add throws if two columns share an ordinal.
            ProcParams = New SortedList
        End If

        BusinessBase = GetType(CSLA.BusinessBase)
        While objType IsNot BusinessBase
            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                              BindingFlags.NonPublic Or _
                                              BindingFlags.Instance)

            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then
                    attDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objPInfo)
                    If attDBField IsNot Nothing Then

                        ' A column is written when it is not auto-incremental or is a key, and
                        ' is neither AutoComputed nor NonUpdatable. Examples: a plain column
                        ' is written, and an auto-incremental non-key column is skipped. An
                        ' auto-incremental key is still written unless it is also AutoComputed
                        ' or NonUpdatable.
                        If (Not CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.AutoIncremental) Or _
                           CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey)) And _
                           Not (CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.AutoComputed)) And _
                           Not CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.NonUpdatable) Then

                            If Not UseStoredProcedure Then
                                sqlHelper.Enqueue(attDBField)
                                sqlHelperFlds.Enqueue(attDBField)
                            End If

                            prm = DatabaseHelper.CreateDbParameter
                            With prm
                                .ParameterName = pMark & attDBField.DBFieldName.Replace(" ", "_")
                                SetParameterDBType(prm, attDBField.DataType)
                                If attDBField.Size <> 0 Then
                                    .Size = attDBField.Size
                                End If
                                .Direction = ParameterDirection.Input
                                If attDBField.Scale <> 0 Then
                                    .Scale = attDBField.Scale
                                End If
                                If attDBField.Precision <> 0 Then
                                    .Precision = attDBField.Precision
                                End If

                                attpDate = CustomAttribute.IsDateTypeAttribute.GetIsDateTypeAttribute(objPInfo)
                                If attpDate IsNot Nothing Then
                                    .Value = GetSmartDateDBValue(objPInfo, objBO, attpDate.TimeOnly)
                                Else
                                    ' Non-date values go through ValueNullCheck, so Nothing
                                    ' and the declared null value are stored as DBNull.
                                    .Value = ValueNullCheck(objPInfo.GetValue((objBO), Nothing), objPInfo)
                                End If
                            End With

                            If UseStoredProcedure Then
                                ProcParams.Add(attDBField.SPUpdateOrdinal.ToString, prm)
                            Else
                                cmd.Parameters.Add(prm)
                            End If
                        ElseIf UseStoredProcedure AndAlso _
                               (CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.AutoComputed) Or _
                                CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.AutoIncremental)) Then
                            prm = DatabaseHelper.CreateDbParameter
                            With prm
                                .ParameterName = pMark & attDBField.DBFieldName.Replace(" ", "_")
                                SetParameterDBType(prm, attDBField.DataType)
                                If attDBField.Size <> 0 Then
                                    .Size = attDBField.Size
                                End If
                                .Direction = ParameterDirection.Output
                                If attDBField.Scale <> 0 Then
                                    .Scale = attDBField.Scale
                                End If
                                If attDBField.Precision <> 0 Then
                                    .Precision = attDBField.Precision
                                End If
                                attpDate = CustomAttribute.IsDateTypeAttribute.GetIsDateTypeAttribute(objPInfo)
                                If attpDate IsNot Nothing Then
                                    .Value = GetSmartDateDBValue(objPInfo, objBO, attpDate.TimeOnly)
                                Else
                                    .Value = objPInfo.GetValue((objBO), Nothing)
                                End If

                            End With
                            ProcParams.Add(attDBField.SPUpdateOrdinal.ToString, prm)
                        End If

                        'store the auto generated key
                        If CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.AutoIncremental) And _
                                CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey) Then
                            If objPInfo.PropertyType.FullName.ToLower <> "system.guid" Then
                                strAutoKey = objPInfo.Name
                            End If
                        End If

                        ' For each key, the OLD___ companion and the current value are queued
                        ' as a pair before execution. After the insert they are taken off two
                        ' at a time, so each companion then holds the key as inserted.
                        If CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey) Then
                            prmSet = GetProperty(objBO.GetType, objPInfo.Name & PK_PREFIX)
                            KeyList.Enqueue(prmSet)
                            KeyList.Enqueue(objPInfo.GetValue(objBO, Nothing))
                        End If
                    End If

                End If
            Next
            objType = objType.BaseType

        End While

        If UseStoredProcedure Then
            For i = 0 To ProcParams.Count - 1
                cmd.Parameters.Add(ProcParams.GetByIndex(i))
            Next

            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = CType(DBTable, CustomAttribute.CXDBTableWithSPAttribute).InsertStoredProcedure
        Else
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "Insert into " & _
                               strSrcTable & " ( " & _
                               sqlHelper.FieldSQL(DBTable.TableName, True) & " ) " & _
                               "VALUES ( " & _
                               sqlHelperFlds.FieldInsertSQL & _
                               " )"
        End If

        If objBO.DBCommandTimeOut <> 0 Then
            cmd.CommandTimeout = objBO.DBCommandTimeOut
        End If

        cmd.ExecuteNonQuery()

        ' Dequeues in pairs: first the companion PropertyInfo, then the value captured before
        ' ExecuteNonQuery.
        While KeyList.Count > 0
            prmSet = CType(KeyList.Dequeue, PropertyInfo)
            prmSet.SetValue(objBO, KeyList.Dequeue, Nothing)
        End While
        'set output value
        If UseStoredProcedure Then

            ' Output parameter names lose their first character to give the property name,
            ' e.g. @OrderID becomes OrderID. This works where the mark is one character and
            ' the property name equals the column name apart from case. The value is written
            ' into the backing field found by PropertyToField, not through the property
            ' setter.
            For Each prmInsert In cmd.Parameters
                If prmInsert.Direction = ParameterDirection.Output Then
                    PropertyToField(GetProperty(objBO.GetType, prmInsert.ParameterName.Substring(1)), objBO).SetValue(objBO, prmInsert.Value)
                End If
            Next
        Else

            ' For generated SQL with an identity key, SELECT @@IDENTITY runs on the same
            ' command, connection and transaction after the insert parameters are cleared.
            ' CInt limits the key to the Int32 range, so a larger identity raises
            ' OverflowException. The value goes into both the backing field and the OLD___
            ' companion, replacing what the pair loop above set.
            If strAutoKey <> String.Empty Then
                cmd.Parameters.Clear()
                cmd.CommandType = CommandType.Text

                cmd.CommandText = "SELECT @@IDENTITY"
                KeyValue = CInt(cmd.ExecuteScalar)
                PropertyToField(GetProperty(objBO.GetType, strAutoKey), objBO).SetValue(objBO, KeyValue)
                GetProperty(objBO.GetType, strAutoKey & PK_PREFIX).SetValue(objBO, KeyValue, Nothing)
            End If
        End If

        MarkOld(objBO)

        CXEventLog.WriteEntry(objBO.ToString & " has been inserted.")
        CXEventLog.WriteLogEntry(CXEventLog.UserActionConstants.uaInsert, objBO.GetType.Name)

    End Sub

    Private Shared Sub DBUpdate(ByVal objBO As BusinessBaseDerived, ByRef cmd As IDbCommand)
        Dim Keys As New Queue
        Dim objType As Type
        Dim sqlHelperFlds As CustomAttribute.CXDBFieldSQLHelper
        Dim sqlHelperPK As CustomAttribute.CXDBFieldSQLHelper
        Dim objPInfos As PropertyInfo()
        Dim UseStoredProcedure As Boolean
        Dim WithTimeStamp As Boolean
        Dim BusinessBase As Type
        Dim objPInfo As PropertyInfo
        Dim prm As IDbDataParameter
        Dim prmUpdate As IDbDataParameter
        Dim prmFlds As Queue
        Dim prmPKs As Queue
        Dim DBTable As CustomAttribute.CXDBTableAttribute
        Dim strSrcTable As String
        Dim attDBField As CustomAttribute.CXDBFieldAttribute
        Dim attpDate As CustomAttribute.IsDateTypeAttribute
        Dim KObject As CustomAttribute.CXDBFieldSQLHelper
        Dim ProcParams As SortedList
        Dim prmMapPKs As Hashtable
        Dim TimeStampField As PropertyInfo = Nothing
        Dim KeyProps As PropertyInfo
        Dim KeyField As FieldInfo
        Dim i As Integer
        Dim qD As Queue

        objType = objBO.GetType
        DBTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(objType)
        If DBTable Is Nothing Then
            ThrowTableAttrException(objType)
        End If
        UseStoredProcedure = DBFunctions.UseStoredProcedure(DBTable)
        ' For generated SQL, concurrency checking follows the TrackConCurrentUpdate setting;
        ' it is switched off below for stored procedures.
        WithTimeStamp = TrackConCurrentUpdate()
        strSrcTable = DBTable.TableName

        If leftM = String.Empty Then
            leftM = "["
        End If
        If RightM = String.Empty Then
            RightM = "]"
        End If
        If pMark = String.Empty Then
            pMark = "@"
        End If
        If Not UseStoredProcedure Then
            sqlHelperFlds = New CustomAttribute.CXDBFieldSQLHelper
            sqlHelperPK = New CustomAttribute.CXDBFieldSQLHelper
            prmFlds = New Queue
            prmPKs = New Queue
        Else
            ProcParams = New SortedList
            prmMapPKs = New Hashtable
            ' The timestamp comparison is never made on the stored-procedure path.
            WithTimeStamp = False
        End If

        BusinessBase = GetType(CSLA.BusinessBase)

        While objType IsNot BusinessBase

            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                              BindingFlags.NonPublic Or _
                                              BindingFlags.Instance)
            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then

                    attDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objPInfo)
                    If attDBField IsNot Nothing Then
                        ' Columns flagged NonUpdatable, AutoComputed or AutoIncremental are
                        ' left out of the SET list. Every other mapped column is written,
                        ' whether it changed or not.
                        If Not (CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.NonUpdatable) Or _
                                CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.AutoComputed) Or _
                                CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.AutoIncremental)) Then

                            If Not UseStoredProcedure Then
                                sqlHelperFlds.Enqueue(attDBField)
                            End If

                            prm = DatabaseHelper.CreateDbParameter
                            With prm
                                .ParameterName = pMark & attDBField.DBFieldName.Replace(" ", "_")
                                SetParameterDBType(prm, attDBField.DataType)
                                If attDBField.Size <> 0 Then
                                    .Size = attDBField.Size
                                End If
                                .Direction = ParameterDirection.Input
                                If attDBField.Scale <> 0 Then
                                    .Scale = attDBField.Scale
                                End If
                                If attDBField.Precision <> 0 Then
                                    .Precision = attDBField.Precision
                                End If

                                attpDate = CustomAttribute.IsDateTypeAttribute.GetIsDateTypeAttribute(objPInfo)
                                If attpDate IsNot Nothing Then
                                    .Value = GetSmartDateDBValue(objPInfo, objBO, attpDate.TimeOnly)
                                Else
                                    .Value = ValueNullCheck(objPInfo.GetValue((objBO), Nothing), objPInfo)
                                End If

                            End With

                            If UseStoredProcedure Then
                                ProcParams.Add(attDBField.SPUpdateOrdinal.ToString, prm)
                            Else
                                prmFlds.Enqueue(prm)
                            End If
                        ElseIf UseStoredProcedure AndAlso _
                               CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.AutoComputed) Then
                            prm = DatabaseHelper.CreateDbParameter
                            With prm
                                .ParameterName = pMark & attDBField.DBFieldName.Replace(" ", "_")
                                SetParameterDBType(prm, attDBField.DataType)
                                If attDBField.Size <> 0 Then
                                    .Size = attDBField.Size
                                End If
                                .Direction = ParameterDirection.InputOutput
                                If attDBField.Scale <> 0 Then
                                    .Scale = attDBField.Scale
                                End If
                                If attDBField.Precision <> 0 Then
                                    .Precision = attDBField.Precision
                                End If
                                attpDate = CustomAttribute.IsDateTypeAttribute.GetIsDateTypeAttribute(objPInfo)
                                If attpDate IsNot Nothing Then
                                    .Value = GetSmartDateDBValue(objPInfo, objBO, attpDate.TimeOnly)
                                Else
                                    .Value = objPInfo.GetValue((objBO), Nothing)
                                End If

                            End With
                            ProcParams.Add(attDBField.SPUpdateOrdinal.ToString, prm)
                        End If

                        ' Only one timestamp field is used; if several properties are flagged
                        ' IsTimeStamp, the last one visited is kept.
                        If WithTimeStamp AndAlso _
                            CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsTimeStamp) Then
                            TimeStampField = objPInfo
                        End If

                        ' Key parameters are built separately from the SET parameters. They
                        ' are named mark plus OLD___ plus column name, and carry the
                        ' companion's value, which is the key as last loaded or saved.
                        If CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey) Then
                            If Not UseStoredProcedure Then
                                sqlHelperPK.Enqueue(attDBField)
                            End If

                            prm = DatabaseHelper.CreateDbParameter
                            With prm
                                .ParameterName = pMark & PK_PREFIX & attDBField.DBFieldName
                                SetParameterDBType(prm, attDBField.DataType)
                                If attDBField.Size <> 0 Then
                                    .Size = attDBField.Size
                                End If
                                .Direction = ParameterDirection.Input
                                If attDBField.Scale <> 0 Then
                                    .Scale = attDBField.Scale
                                End If
                                If attDBField.Precision <> 0 Then
                                    .Precision = attDBField.Precision
                                End If

                                KeyProps = GetProperty(objBO.GetType, objPInfo.Name & PK_PREFIX)
                                attpDate = CustomAttribute.IsDateTypeAttribute.GetIsDateTypeAttribute(objPInfo)
                                If attpDate IsNot Nothing Then
                                    .Value = GetSmartDateDBValue(KeyProps, objBO, attpDate.TimeOnly)
                                Else
                                    .Value = KeyProps.GetValue((objBO), Nothing)
                                End If
                                ' The companion and the current key value are queued as a
                                ' pair, so that after the update the companion's backing field
                                ' can be moved to the key that is now stored.
                                Keys.Enqueue(KeyProps)
                                Keys.Enqueue(objPInfo.GetValue(objBO, Nothing))
                            End With

                            If UseStoredProcedure Then
                                prmMapPKs.Add(attDBField.SPKeyOrdinal.ToString, prm)
                            Else
                                prmPKs.Enqueue(prm)
                            End If

                        End If
                    End If
                End If
            Next
            objType = objType.BaseType

        End While

        ' Procedure parameters are added with all keys first, by SPKeyOrdinal from "0" upward,
        ' then all other columns in the SortedList's key order; the procedure's parameter list
        ' has to follow that layout.
        If UseStoredProcedure Then
            For i = 0 To prmMapPKs.Count - 1
                cmd.Parameters.Add(prmMapPKs(i.ToString))
            Next
            For i = 0 To ProcParams.Count - 1
                cmd.Parameters.Add(ProcParams.GetByIndex(i))
            Next
            ' Clearing the local lists does not remove the parameters already added to the
            ' command.
            ProcParams.Clear()
            prmMapPKs.Clear()
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = CType(DBTable, CustomAttribute.CXDBTableWithSPAttribute).UpdateStoredProcedure

            If objBO.DBCommandTimeOut <> 0 Then
                cmd.CommandTimeout = objBO.DBCommandTimeOut
            End If

            cmd.ExecuteNonQuery()
        Else
            ' The stored timestamp is checked before anything is written. GetTimeStamp
            ' dequeues the queue it receives, so each call gets clones of qD and KObject; this
            ' keeps prmPKs for the UPDATE and keeps qD and KObject for the re-read afterwards.
            ' Queue.Clone is shallow, so the same parameter objects are reused; GetTimeStamp
            ' clears them off the command before they are added again.
            If Not TimeStampField Is Nothing Then
                KObject = CType(sqlHelperPK.Clone, CustomAttribute.CXDBFieldSQLHelper)
                qD = CType(prmPKs.Clone, Queue)

                If Not CompareTimeStamp(CType(TimeStampField.GetValue(objBO, Nothing), Byte()), (GetTimeStamp( _
                                   cmd, TimeStampField, strSrcTable, CType(qD.Clone, Queue), CType(KObject.Clone, CustomAttribute.CXDBFieldSQLHelper)))) Then
                    ' Raised with the text of the CONCurrentErrorMsg setting when the two
                    ' timestamps differ, before the UPDATE runs.
                    Throw New CXAppException(Configuration.ConfigurationSettings.AppSettings("CONCurrentErrorMsg"))
                End If
            End If
            ' SET parameters are added before key parameters, the same order in which the
            ' statement text below names them.
            While prmFlds.Count > 0
                cmd.Parameters.Add(prmFlds.Dequeue)
            End While

            While prmPKs.Count > 0
                cmd.Parameters.Add(prmPKs.Dequeue)
            End While

            cmd.CommandType = CommandType.Text
            cmd.CommandText = "Update " & _
                               strSrcTable & _
                               " Set " & sqlHelperFlds.FieldUpdateSQL(",") & _
                               " Where " & sqlHelperPK.FieldWhereSQL(PK_PREFIX, " AND ")

            If objBO.DBCommandTimeOut <> 0 Then
                cmd.CommandTimeout = objBO.DBCommandTimeOut
            End If

            cmd.ExecuteNonQuery()

            If Not TimeStampField Is Nothing Then
                ' After a successful update, the new timestamp is read through the same
                ' transaction and written into the backing field, so the next save compares
                ' against the value now stored.
                PropertyToField(TimeStampField, objBO).SetValue(objBO, (GetTimeStamp(cmd, TimeStampField, strSrcTable, qD, KObject)))
            End If

        End If

        ' Parameters whose Direction is Output or InputOutput are copied back, using the same
        ' one-character-mark name rule as DBInsert.
        If UseStoredProcedure Then
            'set output value
            For Each prmUpdate In cmd.Parameters
                If prmUpdate.Direction = ParameterDirection.Output OrElse prmUpdate.Direction = ParameterDirection.InputOutput Then
                    PropertyToField(GetProperty(objBO.GetType, prmUpdate.ParameterName.Substring(1)), objBO).SetValue(objBO, prmUpdate.Value)
                End If
            Next
        End If

        ' Moves each key's OLD___ backing field to the key value now stored. SmartDate fields
        ' get a new SmartDate built from the value's text; other fields take the value as it
        ' is.
        While Keys.Count > 0
            KeyProps = CType(Keys.Dequeue, PropertyInfo)
            KeyField = PropertyToField(KeyProps, objBO)
            If KeyField.FieldType Is GetType(CSLA.SmartDate) Then
                KeyField.SetValue(objBO, New CSLA.SmartDate(CStr(Keys.Dequeue)))
            Else
                KeyField.SetValue(objBO, Keys.Dequeue)
            End If
        End While

        MarkOld(objBO)

        CXEventLog.WriteEntry(objBO.ToString & " has been updated.")
        CXEventLog.WriteLogEntry(CXEventLog.UserActionConstants.uaUpdate, objBO.GetType.Name)

    End Sub

    ''' <summary>
    ''' Calls the object's MarkOld method by reflection, public or not, with no arguments;
    ''' objParams stays Nothing, which Invoke accepts for a parameterless method. The method
    ''' name must not be overloaded on the object's type, or GetMethod throws
    ''' AmbiguousMatchException.
    ''' </summary>
    Private Shared Sub MarkOld(ByVal objBO As BusinessBaseDerived)
        Dim minfo As MethodInfo
        Dim objParams() As Object

        minfo = objBO.GetType.GetMethod("MarkOld", BindingFlags.Instance Or _
                                                   BindingFlags.NonPublic Or _
                                                   BindingFlags.Public)
        minfo.Invoke(objBO, objParams)

    End Sub

    ''' <summary>
    ''' Compares two timestamps byte by byte. Arrays of different lengths are unequal at once;
    ''' otherwise the first unequal byte ends the test. Example: two 8-byte arrays that differ
    ''' only in the last byte give False, and identical arrays give True.
    ''' </summary>
    Private Shared Function CompareTimeStamp(ByVal oldTS() As Byte, ByVal newTS() As Byte) As Boolean
        Dim i As Integer

        If UBound(oldTS) <> UBound(newTS) Then
            Return False
        End If

        For i = 0 To UBound(oldTS)
            If (oldTS(i) <> newTS(i)) Then
                Return False
            End If
        Next
        Return True
    End Function


    ''' <summary>
    ''' Reads the stored timestamp of one row on the caller's command, so it runs in the same
    ''' connection and transaction. The SELECT names the timestamp column and matches the OLD___
    ''' key parameters, which are dequeued from KeyQueue onto the command; the caller's queue is
    ''' therefore emptied, which is why callers pass clones. Returns Nothing when no row
    ''' matches.
    ''' </summary>
    Private Shared Function GetTimeStamp(ByRef cmd As IDbCommand, _
                                         ByVal TimeStampField As PropertyInfo, _
                                         ByVal strSrcTable As String, _
                                         ByVal KeyQueue As Queue, _
                                         ByVal SQLHelper As CustomAttribute.CXDBFieldSQLHelper) As Byte()
        Dim drDR As CSLA.Data.SafeDataReader
        Dim aryTimeStamp() As Byte
        Dim qd As Queue
        Dim sb As CustomAttribute.CXDBFieldSQLHelper

        qd = CType(KeyQueue.Clone, Queue)
        sb = CType(SQLHelper.Clone, CustomAttribute.CXDBFieldSQLHelper)

        cmd.CommandText = "SELECT " & _
                           CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(TimeStampField).SafeDBName & _
                           " FROM " & _
                           strSrcTable & _
                           " WHERE " & _
                           SQLHelper.FieldWhereSQL(DBFunctions.PK_PREFIX, " AND ")
        cmd.CommandType = CommandType.Text

        cmd.Parameters.Clear()
        While KeyQueue.Count > 0
            cmd.Parameters.Add(KeyQueue.Dequeue)
        End While
        ' SingleRow tells the provider to expect one row; only the first column of that row is
        ' read.
        drDR = New CSLA.Data.SafeDataReader(cmd.ExecuteReader(CommandBehavior.SingleRow))

        If drDR.Read Then
            aryTimeStamp = CType(drDR.GetValue(0), Byte())
        End If

        ' Parameters are cleared and the reader is closed before returning. The command can
        ' then take the UPDATE parameters next, and the connection has no open reader when it
        ' is used again.
        cmd.Parameters.Clear()
        drDR.Close()
        Return aryTimeStamp
    End Function

    ''' <summary>
    ''' Reads the TrackConCurrentUpdate setting and converts it implicitly to Boolean. A missing
    ''' or unconvertible value ends as False, either through the conversion itself or through
    ''' the Catch.
    ''' </summary>
    Private Shared Function TrackConCurrentUpdate() As Boolean
        Dim result As Boolean

        Try
            result = Configuration.ConfigurationSettings.AppSettings("TrackConCurrentUpdate")
        Catch
            result = False
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Updates only the columns named in the object's dirty-field list. SaveObject uses it
    ''' instead of DBUpdate when TrackIndividualProperty is on, which never happens for
    ''' stored-procedure tables. The first pass turns dirty names into SET parameters; the
    ''' second walks all declared properties to find key parameters and the timestamp field. The
    ''' concurrency check, execution, key-companion update and timestamp re-read then work as on
    ''' DBUpdate's generated-SQL path.
    ''' </summary>
    Private Shared Sub DBUpdateByProp(ByVal objBO As BusinessBaseDerived, ByRef cmd As IDbCommand)
        Dim prm As IDbDataParameter
        Dim objPInfo As PropertyInfo
        Dim objPKPInfo As PropertyInfo
        Dim attDBField As CustomAttribute.CXDBFieldAttribute
        Dim objPInfos As PropertyInfo()
        Dim DictEnum As IDictionaryEnumerator
        Dim objDict As DictionaryEntry
        Dim attpDate As CustomAttribute.IsDateTypeAttribute

        Dim KeyList As New Queue
        Dim WithTimeStamp As Boolean
        Dim TimeStampField As PropertyInfo = Nothing
        Dim DBTable As CustomAttribute.CXDBTableAttribute
        Dim objType As Type
        Dim strSrcTable As String
        Dim objDirtyFields As Hashtable
        Dim Dirtyfields As FieldInfo
        Dim BusinessBase As Type
        Dim qD As Queue
        Dim sqlHelperFlds As CustomAttribute.CXDBFieldSQLHelper
        Dim sqlHelperPK As CustomAttribute.CXDBFieldSQLHelper
        Dim prmFlds As Queue
        Dim prmPks As Queue
        Dim KObject As CustomAttribute.CXDBFieldSQLHelper
        Dim KeyProps As PropertyInfo

        objType = objBO.GetType
        DBTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(objType)
        If DBTable Is Nothing Then
            ThrowTableAttrException(objType)
        End If

        strSrcTable = DBTable.TableName
        If pMark = String.Empty Then
            pMark = "@"
        End If

        WithTimeStamp = TrackConCurrentUpdate()

        While objType IsNot GetType(BusinessBaseDerived)
            objType = objType.BaseType
        End While
        ' The dirty-field Hashtable is looked up on BusinessBaseDerived, the class the loop
        ' above climbs to, rather than on the runtime type; reflection does not return private
        ' fields of a base class through a derived type.
        Dirtyfields = objType.GetField("mDirtyFields", BindingFlags.NonPublic Or _
                                                       BindingFlags.Instance Or _
                                                       BindingFlags.Public)

        objDirtyFields = CType(Dirtyfields.GetValue(objBO), Hashtable)
        objType = objBO.GetType
        sqlHelperFlds = New CustomAttribute.CXDBFieldSQLHelper
        sqlHelperPK = New CustomAttribute.CXDBFieldSQLHelper
        prmFlds = New Queue
        prmPks = New Queue
        ' Each entry's Value is taken as a property name and resolved through
        ' GetDBFieldProperty, so names may differ in case and may belong to any level of the
        ' hierarchy.
        DictEnum = objDirtyFields.GetEnumerator
        While DictEnum.MoveNext

            objDict = CType(DictEnum.Current, DictionaryEntry)
            objPInfo = DBFunctions.GetDBFieldProperty(objType, CType(objDict.Value, String))
            attDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objPInfo)
            ' Dirty properties flagged AutoIncremental, AutoComputed or NonUpdatable are
            ' skipped, as in DBUpdate.
            If Not attDBField Is Nothing AndAlso Not ((CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.AutoIncremental)) Or _
                   CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.AutoComputed) Or _
                   CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.NonUpdatable)) Then

                sqlHelperFlds.Enqueue(attDBField)

                prm = DatabaseHelper.CreateDbParameter
                With prm
                    .ParameterName = pMark & attDBField.DBFieldName.Replace(" ", "_")
                    SetParameterDBType(prm, attDBField.DataType)
                    If attDBField.Size <> 0 Then
                        .Size = attDBField.Size
                    End If
                    .Direction = ParameterDirection.Input
                    If attDBField.Scale <> 0 Then
                        .Scale = attDBField.Scale
                    End If
                    If attDBField.Precision <> 0 Then
                        .Precision = attDBField.Precision
                    End If

                    attpDate = CustomAttribute.IsDateTypeAttribute.GetIsDateTypeAttribute(objPInfo)
                    If attpDate IsNot Nothing Then
                        .Value = GetSmartDateDBValue(objPInfo, objBO, attpDate.TimeOnly)
                    Else
                        .Value = ValueNullCheck(objPInfo.GetValue(objBO, Nothing), objPInfo)
                    End If
                End With
                prmFlds.Enqueue(prm)
            End If
        End While

        BusinessBase = GetType(CSLA.BusinessBase)
        ' Key and timestamp discovery covers every declared mapped property, dirty or not,
        ' because the WHERE clause needs all the keys.
        While objType IsNot BusinessBase
            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                              BindingFlags.NonPublic Or _
                                              BindingFlags.Instance)
            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then

                    attDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objPInfo)
                    If Not attDBField Is Nothing Then

                        If WithTimeStamp AndAlso _
                            CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsTimeStamp) Then
                            TimeStampField = objPInfo
                        End If

                        If CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey) Then
                            sqlHelperPK.Enqueue(attDBField)
                            prm = DatabaseHelper.CreateDbParameter
                            With prm
                                .ParameterName = pMark & PK_PREFIX & attDBField.DBFieldName
                                SetParameterDBType(prm, attDBField.DataType)
                                If attDBField.Size <> 0 Then
                                    .Size = attDBField.Size
                                End If
                                .Direction = ParameterDirection.Input
                                If attDBField.Scale <> 0 Then
                                    .Scale = attDBField.Scale
                                End If
                                If attDBField.Precision <> 0 Then
                                    .Precision = attDBField.Precision
                                End If

                                objPKPInfo = GetProperty(objBO.GetType, objPInfo.Name & PK_PREFIX)

                                attpDate = CustomAttribute.IsDateTypeAttribute.GetIsDateTypeAttribute(objPInfo)
                                If attpDate IsNot Nothing Then
                                    .Value = GetSmartDateDBValue(objPKPInfo, objBO, attpDate.TimeOnly)
                                Else
                                    .Value = objPKPInfo.GetValue((objBO), Nothing)
                                End If

                                KeyList.Enqueue(objPKPInfo)
                                KeyList.Enqueue(objPInfo.GetValue(objBO, Nothing))
                            End With

                            prmPks.Enqueue(prm)

                        End If
                    End If
                End If
            Next
            objType = objType.BaseType

        End While

        ' Same timestamp check as in DBUpdate, with the same cloning of the key helper and the
        ' key parameter queue, so the originals survive for the UPDATE and the re-read.
        If Not TimeStampField Is Nothing Then
            KObject = CType(sqlHelperPK.Clone, CustomAttribute.CXDBFieldSQLHelper)
            qD = CType(prmPks.Clone, Queue)

            If Not CompareTimeStamp(CType(TimeStampField.GetValue(objBO, Nothing), Byte()), (GetTimeStamp( _
                               cmd, TimeStampField, strSrcTable, CType(qD.Clone, Queue), CType(KObject.Clone, CustomAttribute.CXDBFieldSQLHelper)))) Then
                Throw New CXAppException(Configuration.ConfigurationSettings.AppSettings("CONCurrentErrorMsg"))
            End If
        End If

        While prmFlds.Count > 0
            cmd.Parameters.Add(prmFlds.Dequeue)
        End While

        While prmPks.Count > 0
            cmd.Parameters.Add(prmPks.Dequeue)
        End While

        cmd.CommandType = CommandType.Text
        cmd.CommandText = "Update " & _
                           strSrcTable & _
                           " Set " & sqlHelperFlds.FieldUpdateSQL(",") & _
                           " Where " & sqlHelperPK.FieldWhereSQL(PK_PREFIX, " AND ")

        If objBO.DBCommandTimeOut <> 0 Then
            cmd.CommandTimeout = objBO.DBCommandTimeOut
        End If
        cmd.ExecuteNonQuery()

        ' Unlike DBUpdate, the OLD___ companions are set here through their property setters
        ' rather than through backing fields.
        While KeyList.Count > 0
            KeyProps = CType(KeyList.Dequeue, PropertyInfo)
            KeyProps.SetValue(objBO, KeyList.Dequeue, Nothing)
        End While

        If Not TimeStampField Is Nothing Then
            ' The re-read timestamp goes into the backing field, as in DBUpdate, so a second
            ' save compares against the value now stored.
            PropertyToField(TimeStampField, objBO).SetValue(objBO, (GetTimeStamp(cmd, TimeStampField, strSrcTable, qD, KObject)))

        End If

        MarkOld(objBO)

        CXEventLog.WriteEntry(objBO.ToString & " has been updated.")

        CXEventLog.WriteLogEntry(CXEventLog.UserActionConstants.uaUpdate, objBO.GetType.Name)

    End Sub

    ''' <summary>
    ''' Finds the SmartDate field whose CXPropertyVarAttribute names Prop (compared ignoring
    ''' case) and returns its value for a parameter. The result is DBNull when the date is
    ''' empty, the time on TimeOnly's fixed base day when blnTimeOnly is set, and otherwise the
    ''' full Date. If no such field exists, the function falls through and returns Nothing. Only
    ''' fields visible on the runtime type are searched, so private SmartDate fields of base
    ''' classes are not found.
    ''' </summary>
    Private Shared Function GetSmartDateDBValue(ByVal Prop As PropertyInfo, ByVal objBO As Object, ByVal blnTimeOnly As Boolean) As Object
        Dim objFields As FieldInfo()
        Dim ObjField As FieldInfo
        Dim objType As Type
        Dim smDate As CSLA.SmartDate
        objType = objBO.GetType

        objFields = objType.GetFields(BindingFlags.Instance Or _
                                      BindingFlags.NonPublic Or _
                                      BindingFlags.Public)

        For Each ObjField In objFields
            If ObjField.FieldType Is GetType(CSLA.SmartDate) Then
                If CustomAttribute.CXPropertyVarAttribute.GetPropertyVarAttribute(ObjField).PropertyName.ToLower() _
                   = Prop.Name.ToLower Then
                    smDate = CType(ObjField.GetValue(objBO), CSLA.SmartDate)
                    If smDate.IsEmpty Then
                        Return System.DBNull.Value
                    End If
                    If blnTimeOnly Then
                        Return TimeOnly(smDate.Date)
                    End If
                    Return smDate.Date
                End If
            End If
        Next

    End Function
    ''' <summary>
    ''' Finds the backing field for a property: the first field visible on the runtime type
    ''' whose CXPropertyVarAttribute names the property, ignoring case, or Nothing when none
    ''' does. Callers use it to write values around the property setter, for example generated
    ''' keys, output parameters and timestamps.
    ''' </summary>
    Friend Shared Function PropertyToField(ByVal Prop As PropertyInfo, ByVal objBO As Object) As FieldInfo
        Dim objFields As FieldInfo()
        Dim ObjField As FieldInfo
        Dim objAtt As CustomAttribute.CXPropertyVarAttribute
        Dim objType As Type

        objType = objBO.GetType

        objFields = objType.GetFields(BindingFlags.Instance Or _
                                      BindingFlags.NonPublic Or _
                                      BindingFlags.Public)
        For Each ObjField In objFields
            objAtt = CustomAttribute.CXPropertyVarAttribute.GetPropertyVarAttribute(ObjField)
            If objAtt IsNot Nothing Then
                If objAtt.PropertyName.ToLower() = Prop.Name.ToLower Then
                    Return ObjField
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Saves objBO's linked children in the parent's connection and transaction. For every
    ''' public property with link attributes, each link's ParentProperty value is copied into
    ''' the child's ChildProperty, so foreign keys follow the parent; e.g. a parent OrderID of
    ''' 57 set by the insert becomes every line's OrderID. Collections are then updated as a
    ''' whole, while single child objects are permission-checked and saved through SaveObject.
    ''' When IsParentNew is True, the children are marked dirty so they are written even if
    ''' nothing else changed.
    ''' </summary>
    Private Shared Sub SaveChildObject(ByVal objBO As BusinessBaseDerived, _
                                       ByVal IsParentNew As Boolean, _
                                       ByVal cn As IDbConnection, _
                                       ByVal trans As IDbTransaction)
        Dim objType As Type
        Dim objPInfo As PropertyInfo
        Dim objLinkAtts() As CustomAttribute.CXLinkPropertyAttribute
        Dim objPInfos As PropertyInfo()
        Dim intLinkPtr As Integer
        Dim cBO As BusinessBaseDerived
        Dim coBO As BusinessCollectionBaseDerived
        Dim objRelatedPInfo As PropertyInfo
        Dim objParentVal, objCurValue As Object
        Dim objRelatedFInfo As FieldInfo
        Dim childBO As BusinessBaseDerived
        Dim ObjChildPInfo As PropertyInfo

        Dim IsChildDeleted As Boolean
        Dim ci As IEnumerator


        objType = objBO.GetType

        While objType IsNot GetType(CSLA.BusinessBase)
            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                              BindingFlags.Instance)

            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then

                    objLinkAtts = CustomAttribute.CXLinkPropertyAttribute.GetLinkProperties(objPInfo)
                    If objLinkAtts IsNot Nothing Then
                        If objPInfo.PropertyType.IsSubclassOf(GetType(BusinessCollectionBaseDerived)) Then
                            coBO = CType(objPInfo.GetValue(objBO, Nothing), BusinessCollectionBaseDerived)
                            ci = coBO.GetEnumerator
                            While ci.MoveNext
                                childBO = CType(ci.Current, BusinessBaseDerived)
                                ' Only dirty children and children that are already stored get
                                ' the link values; a new child that is not dirty is left
                                ' untouched.
                                If childBO.IsDirty OrElse Not childBO.IsNew Then
                                    For intLinkPtr = 0 To UBound(objLinkAtts)
                                        ' The property route is tried first. Any exception,
                                        ' such as a property without a setter rejecting
                                        ' SetValue, switches to writing the backing field that
                                        ' PropertyToField finds.
                                        Try
                                            objRelatedPInfo = GetProperty(childBO.GetType, objLinkAtts(intLinkPtr).ChildProperty)
                                            objParentVal = GetProperty(objBO.GetType, objLinkAtts(intLinkPtr).ParentProperty).GetValue((objBO), Nothing)
                                            objCurValue = objRelatedPInfo.GetValue(childBO, Nothing)
                                            If Not Object.Equals(objCurValue, objParentVal) Then
                                                objRelatedPInfo.SetValue(childBO, objParentVal, Nothing)
                                            End If
                                        Catch
                                            objRelatedFInfo = PropertyToField(GetProperty(childBO.GetType, objLinkAtts(intLinkPtr).ChildProperty), childBO)

                                            objParentVal = GetProperty(objBO.GetType, objLinkAtts(intLinkPtr).ParentProperty).GetValue((objBO), Nothing)
                                            objCurValue = objRelatedFInfo.GetValue(childBO)
                                            If Not Object.Equals(objCurValue, objParentVal) Then
                                                objRelatedFInfo.SetValue(childBO, objParentVal)
                                            End If

                                        End Try

                                    Next

                                    If IsParentNew Then
                                        childBO.MarkDirty()
                                    End If
                                End If
                            End While

                            ' The whole collection is passed the same connection and
                            ' transaction as the parent for its own update.
                            CType(objPInfo.GetValue(objBO, Nothing), BusinessCollectionBaseDerived). _
                                Update(cn, trans, True)

                        ElseIf objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessBase)) Then
                            cBO = CType(objPInfo.GetValue(objBO, Nothing), BusinessBaseDerived)

                            ' The deleted state is captured before saving so that it can be
                            ' acted on afterwards.
                            IsChildDeleted = cBO.IsDeleted
                            ' A child that is both new and deleted was never stored, so it is
                            ' only reset with MarkNew and is not saved.
                            If cBO.IsNew And IsChildDeleted Then
                                cBO.MarkNew()
                            ElseIf cBO.IsDirty OrElse Not cBO.IsNew Then
                                For intLinkPtr = 0 To UBound(objLinkAtts)
                                    Try
                                        ObjChildPInfo = GetProperty(cBO.GetType, objLinkAtts(intLinkPtr).ChildProperty)
                                        objParentVal = GetProperty(objBO.GetType, objLinkAtts(intLinkPtr).ParentProperty).GetValue((objBO), Nothing)
                                        objCurValue = ObjChildPInfo.GetValue(cBO, Nothing)
                                        If Not Object.Equals(objCurValue, objParentVal) Then
                                            ObjChildPInfo.SetValue(cBO, objParentVal, Nothing)
                                        End If
                                    Catch
                                        objRelatedFInfo = PropertyToField(GetProperty(cBO.GetType, objLinkAtts(intLinkPtr).ChildProperty), cBO)


                                        objParentVal = GetProperty(objBO.GetType, objLinkAtts(intLinkPtr).ParentProperty).GetValue((objBO), Nothing)
                                        objCurValue = objRelatedFInfo.GetValue(cBO)
                                        If Not Object.Equals(objCurValue, objParentVal) Then
                                            objRelatedFInfo.SetValue(cBO, objParentVal)
                                        End If
                                    End Try
                                Next

                                ' When the parent has just been inserted, the child is forced
                                ' dirty so that SaveObject below writes it with the new link
                                ' values.
                                If IsParentNew Then
                                    cBO.MarkDirty()
                                End If
                                CheckUpdateOK(cBO)
                                SaveObject(cBO, cn, trans)

                                ' A deleted child is marked new again after SaveObject has
                                ' removed its row.
                                If IsChildDeleted Then
                                    cBO.MarkNew()
                                End If

                            End If
                        End If
                    End If
                End If
            Next

            objType = objType.BaseType
        End While

    End Sub


    ''' <summary>
    ''' For every public child collection declared on each level, calls the business object's
    ''' own TrackChildrenEvents method with that collection, through CallMethod. The object must
    ''' therefore define that method exactly once, public or not. Single child objects are not
    ''' passed.
    ''' </summary>
    Public Shared Sub TrackChildrenEvents(ByVal objBO As CSLA.BusinessBase)
        Dim objPInfos As PropertyInfo()
        Dim objPInfo As PropertyInfo
        Dim objType As Type

        objType = objBO.GetType

        While objType IsNot GetType(CSLA.BusinessBase)
            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                              BindingFlags.Instance)
            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then
                    If objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessCollectionBase)) Then
                        CallMethod(objBO, "TrackChildrenEvents", CType(objPInfo.GetValue(objBO, Nothing), CSLA.BusinessCollectionBase))
                    End If
                End If
            Next
            objType = objType.BaseType
        End While

    End Sub

    ''' <summary>
    ''' Returns True as soon as one direct child collection or child object reports IsDirty, and
    ''' falls through to False when none does. Deeper levels count only as far as each child's
    ''' own IsDirty includes them. The child properties must not be Nothing.
    ''' </summary>
    Public Shared Function IsChildDirty(ByVal objBO As Object) As Boolean
        Dim objType As Type
        Dim objPInfo As PropertyInfo
        Dim objPInfos As PropertyInfo()
        Dim cCol As CSLA.BusinessCollectionBase
        Dim cBO As CSLA.BusinessBase

        objType = objBO.GetType
        While objType IsNot GetType(CSLA.BusinessBase)

            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                              BindingFlags.Instance)

            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then

                    If objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessCollectionBase)) Then
                        cCol = CType(objPInfo.GetValue(objBO, Nothing), CSLA.BusinessCollectionBase)
                        If cCol.IsDirty Then
                            Return True
                        End If
                    ElseIf objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessBase)) Then

                        cBO = CType(objPInfo.GetValue(objBO, Nothing), CSLA.BusinessBase)
                        If cBO.IsDirty Then
                            Return True
                        End If
                    End If
                End If
            Next
            objType = objType.BaseType
        End While
    End Function

    ''' <summary>
    ''' Hands the same lookup object to every direct child collection deriving from
    ''' BusinessCollectionBaseDerived and every child object deriving from BusinessBaseDerived;
    ''' children of other base types are skipped.
    ''' </summary>
    Public Shared Sub SetLookupForChild(ByVal objBO As Object, _
                                        ByVal objLookup As LookupBase)
        Dim objType As Type
        Dim objPInfo As PropertyInfo
        Dim objPInfos As PropertyInfo()

        objType = objBO.GetType
        While objType IsNot GetType(CSLA.BusinessBase)

            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                              BindingFlags.Instance)

            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then

                    If objPInfo.PropertyType.IsSubclassOf(GetType(BusinessCollectionBaseDerived)) Then
                        CType(objPInfo.GetValue(objBO, Nothing), BusinessCollectionBaseDerived).LookupObject = objLookup
                    ElseIf objPInfo.PropertyType.IsSubclassOf(GetType(BusinessBaseDerived)) Then
                        CType(objPInfo.GetValue(objBO, Nothing), BusinessBaseDerived).LookupObject = objLookup
                    End If
                End If
            Next
            objType = objType.BaseType
        End While
    End Sub
    ''' <summary>
    ''' Applies one of two handlers to each direct child: cp2 to collections deriving from
    ''' BusinessCollectionBaseDerived and cp to objects deriving from BusinessBaseDerived.
    ''' Non-Nothing results are kept in property order; e.g. three child properties returning X,
    ''' Nothing and Y give the array {X, Y}. When no handler returns anything, aL is never
    ''' dimensioned and Nothing is returned. The walk stops at BusinessBaseDerived, so
    ''' properties declared on that class are not scanned.
    ''' </summary>
    Public Shared Function ScanChildProperties(ByVal objBO As Object, ByVal cp As ChildPropertyHandler, _
                                                                      ByVal cp2 As ChildCollectionPropertyHandler) As Object()
        Dim objPInfo As PropertyInfo
        Dim objPInfos As PropertyInfo()
        Dim I As Integer
        Dim objType As Type
        Dim objResult As Object
        Dim aL() As Object
        objType = objBO.GetType
        While objType IsNot GetType(BusinessBaseDerived)

            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                              BindingFlags.Instance)

            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then

                    objResult = Nothing
                    If objPInfo.PropertyType.IsSubclassOf(GetType(BusinessCollectionBaseDerived)) Then
                        objResult = cp2(CType(objPInfo.GetValue(objBO, Nothing), BusinessCollectionBaseDerived))
                    ElseIf objPInfo.PropertyType.IsSubclassOf(GetType(BusinessBaseDerived)) Then
                        objResult = cp(CType(objPInfo.GetValue(objBO, Nothing), BusinessBaseDerived))
                    End If
                    If objResult IsNot Nothing Then
                        I += 1
                        ' The array grows by one element per kept result, and ReDim Preserve
                        ' copies it each time.
                        ReDim Preserve aL(I - 1)
                        aL(I - 1) = objResult
                    End If
                End If
            Next
            objType = objType.BaseType
        End While
        Return aL
    End Function

    ''' <summary>
    ''' Returns True unless a direct child collection is invalid, or a direct child object is
    ''' both invalid and dirty. An unchanged invalid child object does not fail the parent.
    ''' </summary>
    Public Shared Function IsChildValid(ByVal objBO As Object) As Boolean
        Dim objPInfo As PropertyInfo
        Dim objPInfos As PropertyInfo()
        Dim objCol As CSLA.BusinessCollectionBase
        Dim objBaseBO As CSLA.BusinessBase
        Dim objType As Type

        objType = objBO.GetType

        While objType IsNot GetType(CSLA.BusinessBase)

            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                              BindingFlags.Instance)
            For Each objPInfo In objPInfos

                If objPInfo.DeclaringType Is objType Then

                    If objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessCollectionBase)) Then
                        objCol = CType(objPInfo.GetValue(objBO, Nothing), CSLA.BusinessCollectionBase)
                        If Not objCol.IsValid Then
                            Return False
                        End If
                    ElseIf objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessBase)) Then
                        objBaseBO = CType(objPInfo.GetValue(objBO, Nothing), CSLA.BusinessBase)
                        If Not objBaseBO.IsValid AndAlso objBaseBO.IsDirty Then
                            Return False
                        End If
                    End If
                End If
            Next

            objType = objType.BaseType
        End While
        Return True

    End Function

    ''' <summary>
    ''' Every write gets a fresh command bound to the shared connection and transaction, so
    ''' parameters and text from one statement never carry over to the next. trans may be
    ''' Nothing when no local transaction is in use.
    ''' </summary>
    Private Shared Function GenerateCmd(ByVal conn As IDbConnection, ByVal trans As IDbTransaction) As IDbCommand
        Dim cmd As IDbCommand

        cmd = DatabaseHelper.CreateDbCommand
        cmd.Connection = conn
        cmd.Transaction = trans

        Return cmd
    End Function

    ''' <summary>
    ''' Saves objBO and its linked children as one unit. If no connection is passed, one is
    ''' created here, opened and closed again; a passed connection is opened if needed but left
    ''' open. A local transaction is begun only when none is passed and MTS mode is off, and it
    ''' is committed or rolled back only by the call that began it. Nested calls from
    ''' SaveChildObject therefore join the parent's transaction.
    ''' </summary>
    Public Shared Sub SaveObject(ByRef objBO As BusinessBaseDerived, _
                                 Optional ByVal conn As IDbConnection = Nothing, _
                                 Optional ByVal trans As IDbTransaction = Nothing)
        Dim sqlConn As IDbConnection
        Dim AddWithValue As Boolean
        Dim sqlTrans As IDbTransaction

        sqlConn = conn
        If sqlConn Is Nothing Then
            sqlConn = DatabaseHelper.CreateDbConnection
            ' The MTSTransaction setting is read only when the connection is created here.
            ' With a passed connection, AddWithValue stays False.
            AddWithValue = CType(Configuration.ConfigurationSettings.AppSettings("MTSTransaction"), Boolean)
        End If

        sqlTrans = trans
        If sqlConn.State <> ConnectionState.Open Then
            sqlConn.Open()
        End If

        ' As a result, a caller that passes a connection but no transaction still gets a
        ' transaction begun here, which this call then commits or rolls back.
        If Not (AddWithValue OrElse sqlTrans IsNot Nothing) Then
            sqlTrans = sqlConn.BeginTransaction
        End If
        Try
            With objBO
                ' Deleted objects that were never stored are skipped. For stored ones, the
                ' children are saved before the parent row is deleted, so child rows go first.
                If .IsDeleted Then
                    If Not (.IsNew) Then
                        SaveChildObject(objBO, False, sqlConn, sqlTrans)
                        DBDelete(objBO, GenerateCmd(sqlConn, sqlTrans))
                    End If


                ' New objects are inserted before their children, so generated parent keys
                ' exist when SaveChildObject copies the link values.
                ElseIf .IsNew Then
                    DBInsert(objBO, GenerateCmd(sqlConn, sqlTrans))
                    SaveChildObject(objBO, True, sqlConn, sqlTrans)

                Else
                    'Only update if current object is changed.
                    If .IsCurrentObjectDirty Then
                        ' A changed parent is written either column by column or in full,
                        ' depending on TrackIndividualProperty. An unchanged parent is not
                        ' written, but its children are always saved.
                        If DBFunctions.TrackIndividualProperty(objBO.GetType) Then
                            DBUpdateByProp(objBO, GenerateCmd(sqlConn, sqlTrans))
                        Else
                            DBUpdate(objBO, GenerateCmd(sqlConn, sqlTrans))
                        End If
                    End If
                    SaveChildObject(objBO, False, sqlConn, sqlTrans)

                End If

            End With

            ' Commit and Rollback happen only for a transaction begun in this call.
            If trans Is Nothing AndAlso Not AddWithValue Then
                sqlTrans.Commit()
            End If

        Catch ex As Exception
            If trans Is Nothing AndAlso Not AddWithValue Then
                sqlTrans.Rollback()

            End If

            ' The type name goes into the message. Nested saves wrap again, so a failing
            ' grandchild arrives inside several CXAppExceptions.
            Throw New CXAppException("Failed to save the [" & objBO.GetType.Name & "].", ex)
        Finally
            ' Only a connection created here is closed; a caller's connection stays open for
            ' the rest of its work.
            If conn Is Nothing Then

                sqlConn.Close()
            End If

        End Try


    End Sub


    ''' <summary>
    ''' Returns False for stored-procedure tables; otherwise returns the TrackIndividualProperty
    ''' setting converted to Boolean, with any conversion failure giving False. A type without a
    ''' table attribute throws before the setting is read.
    ''' </summary>
    Public Shared Function TrackIndividualProperty(ByVal curType As Type) As Boolean

        Dim DBTable As CustomAttribute.CXDBTableAttribute
        Dim result As Boolean

        DBTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(curType)
        If DBTable Is Nothing Then
            ThrowTableAttrException(curType)
        End If

        If DBFunctions.UseStoredProcedure(DBTable) Then
            Return False
        End If

        Try
            result = Configuration.ConfigurationSettings.AppSettings("TrackIndividualProperty")
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Builds the ObjectMap for curType by scanning fields rather than properties. Only fields
    ''' carrying CXPropertyVarAttribute count, and that attribute names the property describing
    ''' the field. Collection or business-object fields become child entries when their named
    ''' property has link attributes and nLevel is above 0. Other fields whose property has a DB
    ''' field attribute become scalar entries. Levels are visited from curType upward, stopping
    ''' before ReadOnlyBaseDerived or BusinessBaseDerived, and any failure is wrapped with the
    ''' type name.
    ''' </summary>
    Private Shared Function GetObjectMap(ByVal curType As Type, ByVal nLevel As Integer) As ObjectMap
        Dim objFields As FieldInfo()
        Dim objAtt As CustomAttribute.CXPropertyVarAttribute
        Dim objType As Type
        Dim objDBAtt As CustomAttribute.CXDBFieldAttribute
        Dim BusinessBase As Type
        Dim ObjField As FieldInfo
        Dim ObjectMap As ObjectMap
        Dim lHasLink As Boolean
        Dim objLinkPInfo As PropertyInfo


        objType = curType
        ObjectMap.IsReadOnlyBase = objType.IsSubclassOf(GetType(CSLA.ReadOnlyBase))

        If ObjectMap.IsReadOnlyBase Then
            BusinessBase = GetType(ReadOnlyBaseDerived)
        Else
            BusinessBase = GetType(BusinessBaseDerived)
        End If

        Try
            ' Do...Loop While runs the body once before testing, so curType's own fields are
            ' always scanned.
            Do

                objFields = objType.GetFields(BindingFlags.Instance Or _
                                              BindingFlags.NonPublic Or _
                                              BindingFlags.Public)

                For Each ObjField In objFields
                    ' Only fields declared at the current level are taken, so each inherited
                    ' field is mapped once, at the level that declares it.
                    If ObjField.DeclaringType Is objType Then
                        objAtt = CustomAttribute.CXPropertyVarAttribute.GetPropertyVarAttribute(ObjField)

                        If objAtt IsNot Nothing Then
                            If ObjField.FieldType.IsSubclassOf(GetType(CSLA.BusinessCollectionBase)) OrElse _
                               ObjField.FieldType.IsSubclassOf(GetType(CSLA.ReadOnlyCollectionBase)) Then
                                ' GetProperty with only a name finds public properties, so
                                ' link properties must be public to be followed.
                                objLinkPInfo = objType.GetProperty(objAtt.PropertyName)
                                lHasLink = CustomAttribute.CXLinkPropertyAttribute.GetLinkProperties(objLinkPInfo) IsNot Nothing

                                If nLevel > 0 Then
                                    If lHasLink Then
                                        ObjectMap.lchildPropCount += 1

                                        ReDim Preserve ObjectMap.childProps(ObjectMap.lchildPropCount - 1)

                                        ObjectMap.childProps(ObjectMap.lchildPropCount - 1) = objLinkPInfo
                                    End If
                                End If

                            ElseIf ObjField.FieldType.IsSubclassOf(GetType(CSLA.BusinessBase)) OrElse _
                                ObjField.FieldType.IsSubclassOf(GetType(CSLA.ReadOnlyBase)) Then
                                objLinkPInfo = objType.GetProperty(objAtt.PropertyName)
                                lHasLink = CustomAttribute.CXLinkPropertyAttribute.GetLinkProperties(objLinkPInfo) IsNot Nothing

                                If nLevel > 0 Then
                                    If lHasLink Then
                                        ObjectMap.lchildPropCount += 1
                                        ReDim Preserve ObjectMap.childProps(ObjectMap.lchildPropCount - 1)

                                        ObjectMap.childProps(ObjectMap.lchildPropCount - 1) = objLinkPInfo
                                    End If

                                End If
                            Else
                                ' The DB attribute comes from the property that the field's
                                ' attribute names; fields whose property has none are not
                                ' mapped.
                                objDBAtt = CustomAttribute.CXPropertyVarAttribute.GetDBFieldAttribute(objType, objAtt.PropertyName)

                                If objDBAtt IsNot Nothing Then

                                    ObjectMap.lPropCount += 1
                                    ReDim Preserve ObjectMap.Props(ObjectMap.lPropCount - 1)
                                    ReDim Preserve ObjectMap.PropAttrs(ObjectMap.lPropCount - 1)
                                    ReDim Preserve ObjectMap.IsPropDateType(ObjectMap.lPropCount - 1)

                                    ObjectMap.Props(ObjectMap.lPropCount - 1) = ObjField
                                    ObjectMap.PropAttrs(ObjectMap.lPropCount - 1) = objDBAtt
                                    ObjectMap.IsPropDateType(ObjectMap.lPropCount - 1) = CustomAttribute.CXPropertyVarAttribute.IsDateType(curType, objAtt.PropertyName)
                                End If
                            End If

                        End If
                    End If

                Next
                objType = objType.BaseType

            Loop While objType IsNot BusinessBase

            Return ObjectMap

        Catch ex As Exception
            Throw New CXAppException("Failed to create business property map " & _
            "for object[" & curType.Name & "]", ex)
        End Try

    End Function

    ''' <summary>
    ''' Copies the current reader row into objBO's backing fields as Map describes. For
    ''' BusinessBaseDerived objects it then marks the object old and runs its AddBusinessRules
    ''' method, and finally it loads linked children one level shallower. DBNull columns are
    ''' skipped, so the field keeps whatever the constructor or an earlier load put there.
    ''' Columns are found by PropertyDBName, and any failure is wrapped with the type name.
    ''' </summary>
    Private Shared Sub DataReaderToObject(ByVal dr As CSLA.Data.SafeDataReader, _
                                          ByVal Map As ObjectMap, _
                                          ByRef objBO As Object, _
                                          ByVal nLevel As Integer)
        Dim I As Integer
        Dim oValue As Object
        Dim objPKField As FieldInfo
        Try

            For I = 0 To Map.lPropCount - 1

                With dr
                    If Not .IsDBNull(.GetOrdinal(Map.PropAttrs(I).PropertyDBName)) Then
                        If Map.IsPropDateType(I) Then
                            ' Date columns are turned into text and assigned to the Text of
                            ' the SmartDate held in the mapped field.
                            CType(Map.Props(I).GetValue(objBO), CSLA.SmartDate).Text = CStr(.Item(Map.PropAttrs(I).PropertyDBName))
                        Else
                            oValue = .Item(Map.PropAttrs(I).PropertyDBName)

                            ' Guid columns go unchanged into Guid fields, and as their string
                            ' form into any other field type, such as a String field.
                            If TypeOf (oValue) Is System.Guid Then

                                If Map.Props(I).FieldType Is GetType(System.Guid) Then
                                    Map.Props(I).SetValue(objBO, oValue)
                                Else
                                    Map.Props(I).SetValue(objBO, CType(oValue, Guid).ToString)

                                End If

                            Else
                                ' Other values are converted to the field's type with
                                ' Convert.ChangeType. For example, an Int16 column fills an
                                ' Integer field, and a Decimal 12.5 put into an Integer field
                                ' becomes 12, because Convert rounds halves to even.
                                Map.Props(I).SetValue(objBO, Convert.ChangeType(oValue, Map.Props(I).FieldType))

                            End If

                        End If
                    End If
                End With

                ' For editable objects, each key field is copied into its companion field,
                ' named as the backing field plus OLD___ (e.g. mOrderID becomes
                ' mOrderIDOLD___), so later updates and deletes can find the row by its stored
                ' key. The copy runs even when the column was DBNull.
                If Not Map.IsReadOnlyBase And _
                    CBool(Map.PropAttrs(I).Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey) Then
                    objPKField = GetField(objBO.GetType, Map.Props(I).Name & PK_PREFIX)
                    If Map.IsPropDateType(I) Then
                        CType(objPKField.GetValue(objBO), CSLA.SmartDate).Text = _
                           CType(Map.Props(I).GetValue(objBO), CSLA.SmartDate).Text
                    Else
                        objPKField.SetValue(objBO, Map.Props(I).GetValue(objBO))
                    End If

                End If


            Next

            ' MarkOld clears the new state, so a later SaveObject takes the update path.
            ' AddBusinessRules is called by name and must exist exactly once on the object.
            If objBO.GetType.IsSubclassOf(GetType(BusinessBaseDerived)) Then
                MarkOld(objBO)
                CallMethod(objBO, "AddBusinessRules")
            End If

            ' Children are loaded only while nLevel is above 0, each with nLevel - 1. Example:
            ' nLevel 2 loads children with 1, they load grandchildren with 0, and the
            ' grandchildren load nothing further. Each child load opens its own connection
            ' while the parent's reader is still open.
            If nLevel <= 0 Then
                Exit Sub
            End If
            For I = 0 To Map.lchildPropCount - 1
                LoadRelatedChildren(objBO, Map.childProps(I), nLevel - 1)
            Next

        Catch ex As Exception
            Throw New CXAppException("Failed to map business property from datareader " & _
                                      "for object[" & objBO.GetType.Name & "]", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the filter set that selects a property's linked children: one equality filter per
    ''' link attribute, using the child property name as the column and the parent's current
    ''' ParentProperty value, read late-bound with CallByName. Example: ParentProperty ID = 57
    ''' with ChildProperty OrderID gives the filter OrderID = 57. Throws CXAppException when the
    ''' property does not exist.
    ''' </summary>
    Public Shared Function GetFiltersForRelatedChildren(ByVal objBO As Object, _
                                                        ByVal PropertyName As String) _
                                                        As Filters.CXFilters
        Dim objPInfo As PropertyInfo
        Dim objClinks() As CustomAttribute.CXLinkPropertyAttribute
        Dim objCusFilters As Filters.CXFilters
        Dim rnFilter As Filters.CXRangeFilter
        Dim i As Integer

        objPInfo = objBO.GetType.GetProperty(PropertyName, BindingFlags.Public Or _
                                                           BindingFlags.NonPublic Or _
                                                           BindingFlags.Instance)
        If objPInfo Is Nothing Then
            Throw New CXAppException("The '" & objBO.GetType.Name & "' object doesn't have a property named '" & PropertyName & "'.")
        End If

        objClinks = CustomAttribute.CXLinkPropertyAttribute.GetLinkProperties(objPInfo)
        objCusFilters = New Filters.CXFilters

        For i = 0 To UBound(objClinks)
            rnFilter = New Filters.CXRangeFilter

            With rnFilter
                .ColumnName = objClinks(i).ChildProperty
                .Operator = Filters.ConditionOperator.Equal
                .Value1 = CallByName(objBO, objClinks(i).ParentProperty, CallType.Get)
            End With
            objCusFilters.Add(rnFilter)
        Next
        Return objCusFilters
    End Function


    ''' <summary>
    ''' Fills one linked child property of objBO from the database and flags it as loaded.
    ''' Filters are built as in GetFiltersForRelatedChildren, and the property's current value
    ''' must already be an object, which LoadObject fills in place. Sortable collections load
    ''' with blnIgnoreMaxNumber True, so the MaximumRecords limit never cuts off children.
    ''' BusinessBaseDerived objects load their first matching row; any other property is treated
    ''' as ReadOnlyBaseDerived.
    ''' </summary>
    Public Shared Sub LoadRelatedChildren(ByVal objBO As Object, ByVal Info As PropertyInfo, Optional ByVal nLevel As Integer = 0)
        Dim LinkProperties() As CustomAttribute.CXLinkPropertyAttribute
        Dim rnFilter As Filters.CXRangeFilter
        Dim I As Integer
        Dim objCusFilters As Filters.CXFilters
        Dim colBO As CSLA.Core.SortableCollectionBase
        Dim BO As Object
        Dim objFlag As PropertyInfo

        LinkProperties = CustomAttribute.CXLinkPropertyAttribute.GetLinkProperties(Info)

        objCusFilters = New Filters.CXFilters

        For I = 0 To UBound(LinkProperties)
            rnFilter = New Filters.CXRangeFilter

            With rnFilter
                .ColumnName = LinkProperties(I).ChildProperty
                .Operator = Filters.ConditionOperator.Equal
                .Value1 = CallByName(objBO, LinkProperties(I).ParentProperty, CallType.Get)
            End With
            objCusFilters.Add(rnFilter)
        Next

        If Info.PropertyType.IsSubclassOf(GetType(CSLA.Core.SortableCollectionBase)) Then
            colBO = CType(Info.GetValue(objBO, Nothing), CSLA.Core.SortableCollectionBase)
            LoadObject(colBO, objCusFilters, nLevel, True)
        ElseIf Info.PropertyType.IsSubclassOf(GetType(BusinessBaseDerived)) Then
            BO = CType(Info.GetValue(objBO, Nothing), BusinessBaseDerived)
            LoadObject(BO, objCusFilters, nLevel, True)
        Else
            BO = CType(Info.GetValue(objBO, Nothing), ReadOnlyBaseDerived)
            LoadObject(BO, objCusFilters, nLevel, True)
        End If
        ' The companion flag, named as the property plus IsLoaded, must exist on objBO, public
        ' or not; it is set only after the load has returned.
        objFlag = objBO.GetType.GetProperty(Info.Name & ISLOADED_FLAG, BindingFlags.NonPublic Or _
                                                         BindingFlags.Public Or _
                                                         BindingFlags.Instance)
        objFlag.SetValue(objBO, True, Nothing)
    End Sub

    ''' <summary>
    ''' Looks the property up by its exact name, public or not, without IgnoreCase, then hands
    ''' over to the PropertyInfo overload. An unknown name throws CXAppException.
    ''' </summary>
    Public Shared Sub LoadRelatedChildren(ByVal objBO As Object, _
                                          ByVal PropertyName As String, _
                                          Optional ByVal nLevel As Integer = 0)
        Dim objType As Type
        Dim objPInfo As PropertyInfo

        objType = objBO.GetType

        objPInfo = objType.GetProperty(PropertyName, BindingFlags.Instance Or _
                                                       BindingFlags.Public Or _
                                                       BindingFlags.NonPublic)
        If objPInfo Is Nothing Then
            Throw New CXAppException("The '" & objBO.GetType.Name & "' object doesn't have a property named '" & PropertyName & "'.")
        End If
        LoadRelatedChildren(objBO, objPInfo, nLevel)
    End Sub

    ''' <summary>
    ''' Builds one equality filter per key property, with the column name taken from
    ''' PropertyDBName. Values come from the object's own properties, or from crit indexed by
    ''' property name when a Criteria is given. Levels are visited from the runtime type down to
    ''' CSLA.BusinessBase, each property at its declaring level.
    ''' </summary>
    Public Shared Function ObjectToFilters(ByVal objBO As Object, _
                                           Optional ByVal crit As Criteria = Nothing) As Filters.CXFilters
        Dim attDBField As CustomAttribute.CXDBFieldAttribute
        Dim objRngFilter As Filters.CXRangeFilter
        Dim objPInfo As PropertyInfo
        Dim objPKs As PropertyInfo()
        Dim objFilters As Filters.CXFilters
        Dim objType As Type
        Dim BusinessBase As Type
        objFilters = New Filters.CXFilters
        BusinessBase = GetType(CSLA.BusinessBase)
        objType = objBO.GetType

        Do

            objPKs = objType.GetProperties(BindingFlags.Public Or _
                                            BindingFlags.NonPublic Or _
                                            BindingFlags.Instance)

            For Each objPInfo In objPKs
                If objPInfo.DeclaringType Is objType Then
                    attDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objPInfo)
                    If attDBField IsNot Nothing AndAlso _
                        CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey) Then
                        objRngFilter = New Filters.CXRangeFilter
                        With objRngFilter
                            ' The filter's column is the database name, while crit is indexed
                            ' by property name.
                            .ColumnName = attDBField.PropertyDBName
                            .Operator = Filters.ConditionOperator.Equal
                            If crit Is Nothing Then
                                .Value1 = objPInfo.GetValue(objBO, Nothing)
                            Else
                                .Value1 = crit(objPInfo.Name)
                            End If
                        End With

                        objFilters.Add(objRngFilter)
                    End If
                End If
            Next

            objType = objType.BaseType
        Loop While objType IsNot BusinessBase

        Return objFilters
    End Function

    ''' <summary>
    ''' Type-based version for callers that have no instance, such as DeleteObject. Values
    ''' always come from crit by property name, so a Criteria is required here.
    ''' </summary>
    Public Shared Function ObjectToFilters(ByVal currentType As Type, _
                                           Optional ByVal crit As Criteria = Nothing) As Filters.CXFilters
        Dim attDBField As CustomAttribute.CXDBFieldAttribute
        Dim objRngFilter As Filters.CXRangeFilter
        Dim objPInfo As PropertyInfo
        Dim objPKs As PropertyInfo()
        Dim objFilters As Filters.CXFilters
        Dim BusinessBase As Type
        objFilters = New Filters.CXFilters
        BusinessBase = GetType(CSLA.BusinessBase)
        Do

            objPKs = currentType.GetProperties(BindingFlags.Public Or _
                                                BindingFlags.NonPublic Or _
                                                BindingFlags.Instance)

            For Each objPInfo In objPKs
                If objPInfo.DeclaringType Is currentType Then
                    attDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objPInfo)
                    If attDBField IsNot Nothing AndAlso _
                       CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey) Then
                        objRngFilter = New Filters.CXRangeFilter
                        With objRngFilter
                            .ColumnName = attDBField.PropertyDBName
                            .Operator = Filters.ConditionOperator.Equal
                            .Value1 = crit(objPInfo.Name)
                        End With
                        objFilters.Add(objRngFilter)
                    End If
                End If
            Next
            currentType = currentType.BaseType
        Loop While currentType IsNot BusinessBase
        Return objFilters
    End Function

    ''' <summary>
    ''' Adds the key parameters a select procedure expects. They are named mark plus OLD___ plus
    ''' property name and filled from crit, with date keys parsed from text as in DeleteObject.
    ''' A key with an SPKeyOrdinal of 0 or more is inserted at that position; others are
    ''' appended. Insert needs a position no greater than the current count, so with ordinals 0
    ''' and 1 the key with ordinal 0 must be reached first. Properties are reached from the most
    ''' derived level upward.
    ''' </summary>
    Private Shared Sub SetSPKeyParameters(ByVal cmd As IDbCommand, ByVal currentType As Type, ByVal crit As Criteria)
        Dim prm As IDbDataParameter
        Dim objInfo As PropertyInfo
        Dim objInfos As PropertyInfo()
        Dim attDBField As CustomAttribute.CXDBFieldAttribute
        Dim attpDate As CustomAttribute.IsDateTypeAttribute
        Dim BusinessBase As Type

        BusinessBase = GetType(CSLA.BusinessBase)

        If pMark = String.Empty Then
            pMark = "@"
        End If
        Do
            objInfos = currentType.GetProperties(BindingFlags.Public Or _
                                            BindingFlags.NonPublic Or _
                                            BindingFlags.Instance)

            For Each objInfo In objInfos
                If objInfo.DeclaringType Is currentType Then

                    attDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objInfo)
                    If attDBField IsNot Nothing Then
                        If CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey) Then

                            prm = cmd.CreateParameter
                            With prm
                                .ParameterName = pMark & PK_PREFIX & objInfo.Name
                                SetParameterDBType(prm, attDBField.DataType)

                                If attDBField.Size <> 0 Then
                                    .Size = attDBField.Size
                                End If
                                .Direction = ParameterDirection.Input
                                If attDBField.Scale <> 0 Then
                                    .Scale = attDBField.Scale
                                End If
                                If attDBField.Precision <> 0 Then
                                    .Precision = attDBField.Precision
                                End If
                                attpDate = CustomAttribute.IsDateTypeAttribute.GetIsDateTypeAttribute(objInfo)
                                If attpDate IsNot Nothing Then
                                    If attpDate.TimeOnly Then
                                        .Value = TimeOnly(CDate(CStr(crit(objInfo.Name))))
                                    Else
                                        .Value = CDate(CStr(crit(objInfo.Name)))
                                    End If
                                Else
                                    .Value = crit(objInfo.Name)
                                End If

                            End With
                            If attDBField.SPKeyOrdinal >= 0 Then
                                cmd.Parameters.Insert(attDBField.SPKeyOrdinal, prm)
                            Else
                                cmd.Parameters.Add(prm)
                            End If
                        End If
                    End If
                End If

            Next
            currentType = currentType.BaseType
        Loop While currentType IsNot BusinessBase

    End Sub


    ''' <summary>
    ''' Loads a single object by Criteria and returns whether a row was found; when no row is
    ''' found, the object is left as it was. The child depth comes from crit.nLevel.
    ''' Stored-procedure tables use the select procedure with key parameters, and other tables
    ''' use generated SQL whose WHERE clause comes from ObjectToFilters on objBO and crit. Only
    ''' the first row is mapped, and no log entry is written here.
    ''' </summary>
    Public Shared Function LoadObject(ByRef objBO As Object, ByVal crit As Criteria, Optional ByVal blnIgnoreMaxNumber As Boolean = False) As Boolean
        Dim sqlConn As IDbConnection
        Dim sqlComd As IDbCommand
        Dim DataReader As CSLA.Data.SafeDataReader
        Dim UseStoredProcedure As Boolean
        Dim ObjectType As Type
        Dim ObjectMap As ObjectMap
        Dim sb As New StringBuilder
        Dim DBTable As CustomAttribute.CXDBTableAttribute
        Dim lLevel As Integer = crit.nLevel

        sqlConn = DatabaseHelper.CreateDbConnection
        sqlComd = DatabaseHelper.CreateDbCommand
        ObjectType = objBO.GetType
        ' The map is built before the Try, so a mapping failure surfaces as its own
        ' CXAppException rather than as a load failure.
        ObjectMap = GetObjectMap(ObjectType, lLevel)
        DBTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(ObjectType)
        If DBTable Is Nothing Then
            ThrowTableAttrException(ObjectType)
        End If
        UseStoredProcedure = DBFunctions.UseStoredProcedure(DBTable)
        Try
            sqlComd.Connection = sqlConn
            If UseStoredProcedure Then
                ' Stored-procedure tables take their key parameters from crit and call the
                ' select procedure; the generated SELECT is not used for them.
                SetSPKeyParameters(sqlComd, objBO.GetType, crit)
                sqlComd.CommandText = CType(DBTable, CustomAttribute.CXDBTableWithSPAttribute).SelectStoredProcedure
                sqlComd.CommandType = CommandType.StoredProcedure
            Else
                ' Generated SQL is the column list, then the table's SELECT FROM clause, then
                ' the WHERE text from the key filters. FieldSecurity is False here, so every
                ' mapped column is read.
                sb.Append(DBSelectFieldSQL(ObjectType, False, blnIgnoreMaxNumber))
                sb.Append(DBTable.SelectFromClause)
                sb.Append(" ")
                sb.Append(DBFunctions.WhereClause(DBFunctions.ObjectToFilters(objBO, crit), DBTable.TableName, sqlComd))
                sqlComd.CommandText = sb.ToString
                sqlComd.CommandType = CommandType.Text
            End If

            If CType(objBO, ICXBusinessBase).DBCommandTimeOut <> 0 Then
                sqlComd.CommandTimeout = CType(objBO, ICXBusinessBase).DBCommandTimeOut
            End If

            sqlConn.Open()
            ' CloseConnection ties the connection to the reader's lifetime. The Finally block
            ' also closes the connection, which covers the paths where no reader was created.
            DataReader = New CSLA.Data.SafeDataReader(sqlComd.ExecuteReader(CommandBehavior.CloseConnection))
            If DataReader.Read Then
                DataReaderToObject(DataReader, ObjectMap, objBO, lLevel)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            Throw New CXAppException("Load object list failed.", ex)

        Finally
            sqlConn.Close()

        End Try

    End Function


    ''' <summary>
    ''' Fills a collection from generated SQL for its BusinessType, one new item per row. Items
    ''' come from AddNew when the list allows new items, otherwise from AddNewItem for read-only
    ''' collections, and rows that get neither are skipped. Filters must not be Nothing, because
    ''' both the WHERE clause and the log text are taken from it.
    ''' </summary>
    Public Shared Sub LoadObject(ByRef objCol As CSLA.Core.SortableCollectionBase, _
                                 ByVal Filters As Filters.CXFilters, _
                                 Optional ByVal nLevel As Integer = 0, _
                                 Optional ByVal blnIgnoreMaxNumber As Boolean = False)
        Dim sqlConn As IDbConnection
        Dim sqlComd As IDbCommand
        Dim DataReader As CSLA.Data.SafeDataReader
        Dim ObjectType As Type
        Dim ObjectMap As ObjectMap
        Dim sb As New StringBuilder
        Dim DBTable As CustomAttribute.CXDBTableAttribute
        Dim strDCFrom As String
        Dim strDCWhere As String

        sqlConn = DatabaseHelper.CreateDbConnection
        sqlComd = DatabaseHelper.CreateDbCommand
        ObjectType = CType(objCol, ICXBusinessCollectionBase).BusinessType
        ObjectMap = GetObjectMap(ObjectType, nLevel)
        DBTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(ObjectType)
        If DBTable Is Nothing Then
            ThrowTableAttrException(ObjectType)
        End If
        Try
            sqlComd.Connection = sqlConn
            strDCFrom = DBTable.SelectFromClause

            sb.Append(DBSelectFieldSQL(ObjectType, False, blnIgnoreMaxNumber))
            sb.Append(strDCFrom)
            sb.Append(" ")

            strDCWhere = WhereClause(Filters, DBTable.TableName, sqlComd)
            ' When the table's FROM clause already contains " WHERE " (found ignoring case),
            ' every " WHERE " in the generated condition becomes " AND ", so the two
            ' conditions are joined. Replace uses binary comparison, so only the upper-case
            ' keyword is replaced.
            If InStr(strDCFrom, " WHERE ", CompareMethod.Text) > 0 Then
                strDCWhere = Replace(strDCWhere, " WHERE ", " AND ")
            End If

            sb.Append(strDCWhere)
            sqlComd.CommandText = sb.ToString
            sqlComd.CommandType = CommandType.Text
            If CType(objCol, ICXBusinessCollectionBase).DBCommandTimeOut <> 0 Then
                sqlComd.CommandTimeout = CType(objCol, ICXBusinessCollectionBase).DBCommandTimeOut
            End If
            sqlConn.Open()
            DataReader = New CSLA.Data.SafeDataReader(sqlComd.ExecuteReader(CommandBehavior.CloseConnection))
            With objCol
                Dim objNewObj As Object
                Dim colBaseDerived As IBindingList

                colBaseDerived = objCol

                While DataReader.Read()
                    objNewObj = Nothing
                    If colBaseDerived.AllowNew Then

                        ' AddNew creates the item that the row is mapped into and appends it
                        ' to the list.
                        objNewObj = colBaseDerived.AddNew
                    Else

                        If objCol.GetType.IsSubclassOf(GetType(ReadOnlyCollectionBaseDerived)) Then
                            objNewObj = (CType(objCol, ReadOnlyCollectionBaseDerived).AddNewItem)
                        End If
                    End If

                    If objNewObj IsNot Nothing Then
                        ' Each new item is mapped with the same nLevel, so each row loads its
                        ' own children before the next row is read.
                        DataReaderToObject(DataReader, ObjectMap, objNewObj, nLevel)
                    End If

                End While

            End With
            ' An empty filter text is logged as a fetch of all objects of the type.
            strDCWhere = Filters.ToString
            If objCol.GetType.GetInterface(GetType(ICXBusinessCollectionBase).Name) IsNot Nothing Then
                If strDCWhere = "" Then
                    CXEventLog.WriteEntry("All " & CType(objCol, ICXBusinessCollectionBase).BusinessType.Name & " objects have been fetched.")
                Else
                    CXEventLog.WriteEntry("A list of " & CType(objCol, ICXBusinessCollectionBase).BusinessType.Name & " objects (" & strDCWhere & ") have been fetched.")
                End If
            End If
            CXEventLog.WriteLogEntry(CXEventLog.UserActionConstants.uaBrowse, ObjectType.Name)

        Catch ex As Exception

            Throw New CXAppException("Load object list failed.", ex)

        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Works like the Filters overload but appends strWhereClause verbatim after the FROM
    ''' clause, so the caller supplies the WHERE keyword and any values within the text. Every
    ''' row is added with AddNew, without checking AllowNew. The clause text is also written to
    ''' the log.
    ''' </summary>
    Public Shared Sub LoadObject(ByRef objCol As CSLA.Core.SortableCollectionBase, _
                                 ByVal strWhereClause As String, _
                                 Optional ByVal nLevel As Integer = 0, _
                                 Optional ByVal blnIgnoreMaxNumber As Boolean = False)
        Dim sqlConn As IDbConnection
        Dim sqlComd As IDbCommand
        Dim DataReader As CSLA.Data.SafeDataReader
        Dim ObjectType As Type
        Dim ObjectMap As ObjectMap
        Dim sb As New StringBuilder
        Dim DBTable As CustomAttribute.CXDBTableAttribute

        sqlConn = DatabaseHelper.CreateDbConnection
        sqlComd = DatabaseHelper.CreateDbCommand
        ObjectType = CType(objCol, ICXBusinessCollectionBase).BusinessType
        ObjectMap = GetObjectMap(ObjectType, nLevel)
        DBTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(ObjectType)
        If DBTable Is Nothing Then
            ThrowTableAttrException(ObjectType)
        End If
        Try
            sqlComd.Connection = sqlConn
            sb.Append(DBSelectFieldSQL(ObjectType, False, blnIgnoreMaxNumber))
            sb.Append(DBTable.SelectFromClause)
            sb.Append(" ")
            sb.Append(strWhereClause)
            sqlComd.CommandText = sb.ToString
            sqlComd.CommandType = CommandType.Text
            If CType(objCol, ICXBusinessCollectionBase).DBCommandTimeOut <> 0 Then
                sqlComd.CommandTimeout = CType(objCol, ICXBusinessCollectionBase).DBCommandTimeOut
            End If

            sqlConn.Open()
            DataReader = New CSLA.Data.SafeDataReader(sqlComd.ExecuteReader(CommandBehavior.CloseConnection))
            With objCol
                Dim objNewObj As Object
                Dim colBaseDerived As IBindingList

                colBaseDerived = objCol

                While DataReader.Read()
                    objNewObj = colBaseDerived.AddNew
                    DataReaderToObject(DataReader, ObjectMap, objNewObj, nLevel)
                End While
            End With

            If objCol.GetType.GetInterface(GetType(ICXBusinessCollectionBase).Name) IsNot Nothing Then
                If strWhereClause = "" Then
                    CXEventLog.WriteEntry("All " & CType(objCol, ICXBusinessCollectionBase).BusinessType.Name & " objects have been fetched.")
                Else
                    CXEventLog.WriteEntry("A list of " & CType(objCol, ICXBusinessCollectionBase).BusinessType.Name & " objects (" & strWhereClause & ") have been fetched.")
                End If
            End If
            CXEventLog.WriteLogEntry(CXEventLog.UserActionConstants.uaBrowse, ObjectType.Name)

        Catch ex As Exception

            Throw New CXAppException("Load object list failed.", ex)

        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Used by LoadRelatedChildren for single child objects. It builds the SELECT from the
    ''' filters and maps only the first row. If no row matches, the object keeps its current
    ''' values; the fetch is logged either way.
    ''' </summary>
    Private Shared Sub LoadObject(ByRef objBO As Object, _
                                 ByVal Filters As Filters.CXFilters, _
                                 Optional ByVal nLevel As Integer = 0, _
                                 Optional ByVal blnIgnoreMaxNumber As Boolean = False)
        Dim sqlConn As IDbConnection
        Dim sqlComd As IDbCommand
        Dim DataReader As CSLA.Data.SafeDataReader
        Dim ObjectType As Type
        Dim ObjectMap As ObjectMap
        Dim sb As New StringBuilder
        Dim DBTable As CustomAttribute.CXDBTableAttribute

        sqlConn = DatabaseHelper.CreateDbConnection
        sqlComd = DatabaseHelper.CreateDbCommand
        ObjectType = objBO.GetType
        ObjectMap = GetObjectMap(ObjectType, nLevel)
        DBTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(ObjectType)
        If DBTable Is Nothing Then
            ThrowTableAttrException(ObjectType)
        End If
        Try
            sqlComd.Connection = sqlConn
            sb.Append(DBSelectFieldSQL(ObjectType, False, blnIgnoreMaxNumber))
            sb.Append(DBTable.SelectFromClause)
            sb.Append(" ")
            sb.Append(WhereClause(Filters, DBTable.TableName, sqlComd))
            sqlComd.CommandText = sb.ToString
            sqlComd.CommandType = CommandType.Text
            If CType(objBO, ICXBusinessBase).DBCommandTimeOut <> 0 Then
                sqlComd.CommandTimeout = CType(objBO, ICXBusinessBase).DBCommandTimeOut
            End If

            sqlConn.Open()
            DataReader = New CSLA.Data.SafeDataReader(sqlComd.ExecuteReader(CommandBehavior.CloseConnection))
            If DataReader.Read Then
                DataReaderToObject(DataReader, ObjectMap, objBO, nLevel)
            End If

            Dim strWhereClause As String
            strWhereClause = Filters.ToString
            CXEventLog.WriteEntry("A list of " & ObjectType.Name & " objects (" & strWhereClause & ") have been fetched.")
            CXEventLog.WriteLogEntry(CXEventLog.UserActionConstants.uaBrowse, ObjectType.Name)

        Catch ex As Exception

            Throw New CXAppException("Load object list failed.", ex)

        Finally
            sqlConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Hands the WHERE text over to the filter set, passing the table name and the command.
    ''' </summary>
    Private Shared Function WhereClause(ByVal Filters As Filters.CXFilters, _
                                        ByVal strSrcTable As String, _
                                        ByRef cmd As IDbCommand) As String
        Dim strWhere As String
        strWhere = Filters.WhereClause(strSrcTable, cmd)
        Return strWhere
    End Function


    ''' <summary>
    ''' TypeOf ... Is gives False for Nothing, so an absent attribute counts as generated SQL.
    ''' </summary>
    Private Shared Function UseStoredProcedure(ByVal CXDBTable As CustomAttribute.CXDBTableAttribute) As Boolean
        Try
            Return TypeOf CXDBTable Is CustomAttribute.CXDBTableWithSPAttribute
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Fills a DataTable named after curType, then recurses into linked children until nLevel
    ''' reaches 0. Child tables are selected with the same Filters through GetFromClause, which
    ''' joins each child up through its ancestors' tables, and AddRelation links each child
    ''' table to its parent. Field-level read rights apply through DBSelectFieldSQL. The root
    ''' call honours blnIgnoreMaxNumber, but child calls pass False, so MaximumRecords applies
    ''' to them.
    ''' </summary>
    Public Shared Sub LoadDataSet(ByRef ds As DataSet, _
                                  ByVal curType As Type, _
                                  ByVal Filters As Filters.CXFilters, _
                                  ByVal nLevel As Integer, _
                                  Optional ByVal parents As Stack = Nothing, _
                                  Optional ByVal blnIgnoreMaxNumber As Boolean = False)

        Dim strSQL As StringBuilder
        Dim sqlConn As IDbConnection
        Dim sqlDA As IDbDataAdapter
        Dim sqlComd As IDbCommand
        Dim DBTable As CustomAttribute.CXDBTableAttribute

        DBTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(curType)
        If DBTable Is Nothing Then
            ThrowTableAttrException(curType)
        End If
        sqlConn = DatabaseHelper.CreateDbConnection
        sqlDA = DatabaseHelper.CreateDbDataAdapter
        sqlComd = DatabaseHelper.CreateDbCommand

        strSQL = New StringBuilder
        Try
            sqlComd.Connection = sqlConn

            strSQL.Append(DBSelectFieldSQL(curType, True, blnIgnoreMaxNumber))
            If parents Is Nothing Then
                strSQL.Append(DBTable.SelectFromClause)
            Else
                ' parents is cloned because GetFromClause pops from the stack it receives, and
                ' the original stack must still name the parent for AddRelation.
                strSQL.Append(GetFromClause(curType, CType(parents.Clone, Stack), ""))
            End If
            strSQL.Append(" ")
            strSQL.Append(WhereClause(Filters, DBTable.TableName, sqlComd))

            sqlComd.CommandText = strSQL.ToString
            sqlComd.CommandType = CommandType.Text

            sqlDA.SelectCommand = sqlComd

            sqlConn.Open()
            CType(sqlDA, System.Data.Common.DbDataAdapter).Fill(ds, curType.Name)

            If parents IsNot Nothing Then
                ' The stack is cloned again, so Pop only reads the parent and leaves parents
                ' intact for the recursion below.
                AddRelation(ds, curType, CType(CType(parents.Clone, Stack).Pop, Type))
            End If

            ' A level of 0 loads only this table; the snapshot log entry below is written only
            ' for levels that go on to scan children.
            If nLevel = 0 Then
                Exit Sub
            End If

            Dim objT As Type
            Dim lHasLink As Boolean
            Dim objPInfo As PropertyInfo
            Dim objPInfos As PropertyInfo()
            Dim strForJoin As String
            Dim objChildType As Type
            Dim objType As Type

            objT = curType
            While objT IsNot GetType(CSLA.BusinessBase)
                objPInfos = objT.GetProperties(BindingFlags.Public Or _
                                               BindingFlags.Instance)

                For Each objPInfo In objPInfos
                    If objPInfo.DeclaringType Is objT Then
                        lHasLink = CustomAttribute.CXLinkPropertyAttribute.GetLinkProperties(objPInfo) IsNot Nothing
                        If lHasLink Then
                            If objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessCollectionBase)) Then
                                objChildType = CType(CustomAttribute.CXChildTypeAttribute.GetChildTypeAttribute(objPInfo).BusinessType, Type)
                                If parents Is Nothing Then
                                    parents = New Stack
                                End If
                                ' curType is pushed so that the child call sees its parent on
                                ' top of the stack.
                                parents.Push(curType)
                                LoadDataSet(ds, objChildType, Filters, nLevel - 1, parents, False)
                                parents.Pop()
                            ElseIf objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessBase)) Then
                                objType = objPInfo.PropertyType
                                If parents Is Nothing Then
                                    parents = New Stack
                                End If
                                parents.Push(curType)
                                LoadDataSet(ds, objType, Filters, nLevel - 1, parents, False)
                                parents.Pop()
                            End If
                        End If
                    End If
                Next
                objT = objT.BaseType
            End While

            ' An empty filter text logs the snapshot as covering all objects of the type.
            strForJoin = Filters.ToString
            If strForJoin = "" Then
                CXEventLog.WriteEntry("A dataset snapshot of all " & curType.Name & " objects have been fetched.")
            Else
                CXEventLog.WriteEntry("A dataset snapshot of " & curType.Name & " (" & Filters.ToString & ") have been fetched.")
            End If

            CXEventLog.WriteLogEntry(CXEventLog.UserActionConstants.uaBrowse, curType.Name)

        Catch ex As Exception
            ' Failures carry the type name and the inner message; the recursion wraps them
            ' again at each level.
            Throw New CXAppException("LoadDataSet failed on: " & curType.Name & vbCrLf & ex.Message, ex)
        Finally
            sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds the DataRelation from ParentType's table to childType's table. The column pairs
    ''' come from the first link property on the parent whose child type name equals
    ''' childType.Name, ignoring case; that name comes from CXChildTypeAttribute for collections
    ''' and from the property type otherwise. ParentProperty columns form the parent side and
    ''' ChildProperty columns the child side, both by PropertyDBName. The relation is named
    ''' parent name plus child name, e.g. Order and OrderLine give OrderOrderLine, and DataSet
    ''' throws DuplicateNameException if that name already exists.
    ''' </summary>
    Private Shared Sub AddRelation(ByRef ds As DataSet, ByVal childType As Type, ByVal ParentType As Type)
        Dim objPInfo As PropertyInfo
        Dim objType As Type
        Dim objPInfos As PropertyInfo()
        Dim strBusinessTypeName As String
        Dim objParent As PropertyInfo
        Dim objChild As PropertyInfo
        Dim linkProps() As CustomAttribute.CXLinkPropertyAttribute
        Dim drFKColumn As DataColumn()
        Dim drPKColumn As DataColumn()
        Dim drRelation As DataRelation
        Dim I As Integer
        Dim iMax As Integer

        objType = ParentType

        While objType IsNot GetType(CSLA.BusinessBase)
            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                           BindingFlags.Instance)
            For Each objPInfo In objPInfos

                If objPInfo.DeclaringType Is objType Then
                    linkProps = CustomAttribute.CXLinkPropertyAttribute.GetLinkProperties(objPInfo)
                    If linkProps IsNot Nothing Then
                        If objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessCollectionBase)) Then
                            strBusinessTypeName = CType(CustomAttribute.CXChildTypeAttribute.GetChildTypeAttribute(objPInfo).BusinessType, Type).Name

                        ElseIf objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessBase)) Then
                            strBusinessTypeName = objPInfo.PropertyType.Name
                        End If
                        ' Tables are addressed by type name, matching how LoadDataSet names
                        ' them in Fill.
                        If String.Compare(strBusinessTypeName, childType.Name, True) = 0 Then
                            iMax = UBound(linkProps)
                            ReDim drPKColumn(iMax)
                            ReDim drFKColumn(iMax)

                            For I = 0 To iMax
                                objParent = GetProperty(ParentType, linkProps(I).ParentProperty)
                                objChild = GetProperty(childType, linkProps(I).ChildProperty)
                                drPKColumn(I) = ds.Tables(ParentType.Name).Columns(CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objParent).PropertyDBName)
                                drFKColumn(I) = ds.Tables(childType.Name).Columns(CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objChild).PropertyDBName)
                            Next
                            ' Passing False for createConstraints means no unique or
                            ' foreign-key constraints are added, so child rows without a
                            ' matching parent row do not fail the relation.
                            drRelation = New DataRelation(ParentType.Name & childType.Name, drPKColumn, drFKColumn, False)
                            ds.Relations.Add(drRelation)
                            Exit Sub
                        End If
                    End If
                End If

            Next

            objType = objType.BaseType
        End While


    End Sub

    ''' <summary>
    ''' Builds the FROM text for a child table joined up to the root. Each call pops one parent
    ''' and appends an INNER JOIN to that parent's table ON every link column pair (child column
    ''' = parent column, quoted with leftM and RightM). It then recurses with that parent as the
    ''' child until the stack is empty. Example: for OrderLine under Order under Customer, the
    ''' first call joins the Order table and the second the Customer table. Only
    ''' collection-typed link properties on the parent are matched; when none matches, that
    ''' level adds no join.
    ''' </summary>
    Private Shared Function GetFromClause(ByVal childType As Type, ByVal parents As Stack, Optional ByVal MyFrom As String = "") As String
        Dim objParentName, objChildName As PropertyInfo
        Dim objPInfos As PropertyInfo()
        Dim objPInfo As PropertyInfo

        Dim objParentType As Type = CType(parents.Pop, Type)
        Dim objType As Type = objParentType
        Dim objChildDBType As Type

        Dim strSql As New StringBuilder
        Dim strParentTable As String
        Dim strChildTable As String
        Dim strFP As String
        Dim strFC As String
        Dim linkProps() As CustomAttribute.CXLinkPropertyAttribute
        strParentTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(objParentType).TableName
        strChildTable = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(childType).TableName
        If leftM = String.Empty Then
            leftM = "["
        End If
        If RightM = String.Empty Then
            RightM = "]"
        End If

        ' The first call starts from the child's own FROM clause; recursive calls pass in the
        ' text built so far.
        If MyFrom = "" Then
            MyFrom = CustomAttribute.CXDBTableAttribute.GetDBTableInfo(childType).SelectFromClause
        End If
        strSql.Append(MyFrom)

        While objType IsNot GetType(CSLA.BusinessBase)
            objPInfos = objType.GetProperties(BindingFlags.Public Or _
                                           BindingFlags.Instance)
            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then
                    If objPInfo.PropertyType.IsSubclassOf(GetType(CSLA.BusinessCollectionBase)) Then
                        objChildDBType = CType(CustomAttribute.CXChildTypeAttribute.GetChildTypeAttribute(objPInfo).BusinessType, Type)
                        If String.Compare(objChildDBType.Name, childType.Name, True) = 0 Then

                            linkProps = CustomAttribute.CXLinkPropertyAttribute.GetLinkProperties(objPInfo)

                            strSql.Insert(0, "( ")
                            strSql.Append(" )")
                            strSql.Append(" INNER JOIN " & leftM & strParentTable & RightM & _
                                          " ON ")

                            Dim iMax As Integer

                            iMax = UBound(linkProps)
                            Dim I As Integer
                            For I = 0 To iMax
                                objParentName = GetProperty(objParentType, linkProps(I).ParentProperty)
                                objChildName = GetProperty(childType, linkProps(I).ChildProperty)

                                ' Join columns use DBFieldName quoted with the marks, while
                                ' AddRelation matches DataTable columns by PropertyDBName.
                                strFP = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objParentName).DBFieldName
                                strFC = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objChildName).DBFieldName

                                strSql.Append(leftM)
                                strSql.Append(strChildTable)
                                strSql.Append(RightM + "." + leftM)
                                strSql.Append(strFC)
                                strSql.Append((RightM & " = " & leftM))

                                strSql.Append(strParentTable)
                                strSql.Append((RightM & "." & leftM))
                                strSql.Append(strFP)
                                If I <> iMax Then
                                    strSql.Append(RightM + " AND ")
                                Else
                                    strSql.Append(RightM + " ")
                                End If
                            Next

                            ' Exit While stops at the first matching collection property, so
                            ' each level adds one join.
                            Exit While
                        End If
                    End If
                End If

            Next
            objType = objType.BaseType
        End While


        If parents.Count = 0 Then
            Return strSql.ToString
        Else
            Return GetFromClause(objParentType, parents, strSql.ToString)
        End If
    End Function


    ''' <summary>
    ''' Returns "Select [TOP n] &lt;columns&gt; FROM " for curType, ready for a FROM clause to
    ''' be appended. Columns come from every mapped property from curType up to
    ''' BusinessBaseDerived or ReadOnlyBaseDerived. With FieldSecurity and custom authentication
    ''' on, only properties the principal may read are listed. n comes from the MaximumRecords
    ''' setting; e.g. MaximumRecords 500 gives "Select TOP 500 &lt;columns&gt; FROM ".
    ''' </summary>
    Private Shared Function DBSelectFieldSQL(ByVal curType As Type, _
                                  ByVal FieldSecurity As Boolean, _
                                  ByVal blnIgnoreMaxNumber As Boolean) As String

        Dim objPInfo As PropertyInfo
        Dim objPInfos As PropertyInfo()
        Dim objDBField As CustomAttribute.CXDBFieldAttribute
        Dim SelectPart As String
        Dim BusinessBase As Type
        Dim objType As Type
        Dim principal As Security.CXBusinessPrincipal
        Dim lTopNumber As Integer
        Dim sqlHelper As New CustomAttribute.CXDBFieldSQLHelper
        ' FieldSecurity is turned off unless custom authentication is active, so without it no
        ' principal cast happens.
        If FieldSecurity Then
            FieldSecurity = DBFunctions.IsCustomAuthentication()
        End If

        objType = curType

        If objType.IsSubclassOf(GetType(ReadOnlyBaseDerived)) Then
            BusinessBase = GetType(ReadOnlyBaseDerived)
        Else
            BusinessBase = GetType(BusinessBaseDerived)
        End If

        While objType IsNot BusinessBase
            objPInfos = objType.GetProperties(BindingFlags.Instance Or _
                                            BindingFlags.Public Or _
                                            BindingFlags.NonPublic)

            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then
                    objDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objPInfo)
                    If objDBField IsNot Nothing Then
                        If FieldSecurity Then

                            ' The principal is cast for each property; with custom
                            ' authentication on, it must be a CXBusinessPrincipal.
                            principal = CType(System.Threading.Thread.CurrentPrincipal(), Security.CXBusinessPrincipal)
                            If principal.ReadPropertyOK(curType, objPInfo.Name) Then
                                sqlHelper.Enqueue(objDBField)
                            End If
                        Else
                            sqlHelper.Enqueue(objDBField)
                        End If
                    End If
                End If
            Next
            objType = objType.BaseType
        End While

        Try
            lTopNumber = CInt(Configuration.ConfigurationSettings.AppSettings("MaximumRecords"))
        Catch
            lTopNumber = -1
        End Try
        ' A value of -1, whether set or resulting from a failed conversion, drops the TOP
        ' part, as does blnIgnoreMaxNumber; any other value is used as the limit.
        If lTopNumber = -1 OrElse blnIgnoreMaxNumber Then
            SelectPart = "Select " & sqlHelper.FieldSQL(CustomAttribute.CXDBTableAttribute.GetDBTableInfo(curType).TableName, False) & " FROM "
        Else
            SelectPart = "Select TOP " & CStr(lTopNumber) & " " & sqlHelper.FieldSQL(CustomAttribute.CXDBTableAttribute.GetDBTableInfo(curType).TableName, False) & " FROM "
        End If


        Return SelectPart
    End Function

    ''' <summary>
    ''' Resolves PropertyName against the collection's BusinessType through TypeDescriptor, then
    ''' lets the collection's IBindingList.Find search on it, returning the index that Find
    ''' reports.
    ''' </summary>
    Public Shared Function FindObject(ByVal col As CSLA.Core.SortableCollectionBase, _
                                      ByVal PropertyName As String, _
                                      ByVal Key As Object) As Integer
        Dim prop As PropertyDescriptor

        prop = TypeDescriptor.GetProperties(CType(col, ICXBusinessCollectionBase).BusinessType)(PropertyName)
        Return CType(col, ComponentModel.IBindingList).Find(prop, Key)

    End Function
    ''' <summary>
    ''' Builds a key description such as "Order: OrderID-57;" from the type name and every key
    ''' property's name and value, each followed by a semicolon. Keys are listed from the most
    ''' derived level upward.
    ''' </summary>
    Public Shared Function BOToString(ByVal objBO As CSLA.BusinessBase) As String
        Dim objType As Type
        Dim objPInfo As PropertyInfo
        Dim objPInfos As PropertyInfo()
        Dim attDBField As CustomAttribute.CXDBFieldAttribute
        Dim keyDesc As New System.Text.StringBuilder

        objType = objBO.GetType
        keyDesc.Append(objType.Name)
        keyDesc.Append(": ")

        While objType IsNot GetType(CSLA.BusinessBase)

            objPInfos = objType.GetProperties(BindingFlags.Instance Or _
                                                BindingFlags.Public Or _
                                                BindingFlags.NonPublic)

            For Each objPInfo In objPInfos
                If objPInfo.DeclaringType Is objType Then
                    attDBField = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(objPInfo)
                    If attDBField IsNot Nothing Then
                        If CBool(attDBField.Flags And CustomAttribute.CXDBFieldFlags.IsPrimaryKey) Then

                            keyDesc.Append(objPInfo.Name)
                            keyDesc.Append("-")
                            keyDesc.Append(objPInfo.GetValue(objBO, Nothing))
                            keyDesc.Append(";")
                        End If
                    End If
                End If
            Next
            objType = objType.BaseType
        End While
        Return keyDesc.ToString
    End Function
    ''' <summary>
    ''' Handler type for ScanChildProperties, called with each child collection; a Nothing
    ''' return is dropped from the result.
    ''' </summary>
    Public Delegate Function ChildCollectionPropertyHandler(ByVal PropertyValue As BusinessCollectionBaseDerived) As Object
    ''' <summary>
    ''' Handler type for ScanChildProperties, called with each single child object; a Nothing
    ''' return is dropped from the result.
    ''' </summary>
    Public Delegate Function ChildPropertyHandler(ByVal PropertyValue As BusinessBaseDerived) As Object
End Class
