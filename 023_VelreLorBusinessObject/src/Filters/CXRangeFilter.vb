Option Explicit On 

Imports System
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Reflection
Imports VelreLor.BusinessObject.CustomAttribute

Namespace Filters


    '''<summary>
    '''  Defines and implements the <see cref="CXRangeFilter" type="class" />.
    '''</summary>
    '''<remarks>
    '''</remarks>
    <Serializable()> _
    Partial Public Class CXRangeFilter
        Inherits CXFilterBase

#Region " Fields "
        ''' <summary>
        ''' Chooses the SQL form built by WhereClause: Between and NotBetween go through
        ''' BetweenAndClause, the null and empty tests need no value, and every other operator
        ''' compares the column with a single parameter.
        ''' </summary>
        Private mOperator As ConditionOperator
        ''' <summary>
        ''' First or only comparison value; Nothing or an empty string makes the comparison forms
        ''' produce no condition.
        ''' </summary>
        Private mValue1 As Object
        ''' <summary>
        ''' Second bound, read only by BetweenAndClause and by the two-parameter branch of
        ''' InitSelectCmdParams.
        ''' </summary>
        Private mValue2 As Object
        ''' <summary>
        ''' When True, every parameter created for this filter is typed DbType.DateTime instead of
        ''' leaving the type to the provider.
        ''' </summary>
        Private mIsDateType As Boolean
#End Region

#Region " Constructor "
        '''<summary>
        '''  Creates an instance of <see cref="CXRangeFilter" type="class" />.
        '''</summary>
        '''<remarks>
        '''  Initializes no properties.
        '''</remarks>
        Public Sub New()
            ' default constructor
        End Sub

        '''<summary>
        '''  Creates an instance of <see cref="CXRangeFilter" type="class" />.
        '''</summary>
        '''<param name="PropertyName">The name of the property of the business object that the filter will be applied to.</param>
        '''<remarks>
        '''  Initializes these properties: ColumnName, ColumnNameIncludeTableName.
        '''</remarks>
        Public Sub New(ByVal currentType As Type, ByVal PropertyName As String)
            ' Takes the column from the property's CXDBFieldAttribute; Operator, Value1 and Value2
            ' are not set here, so they must be assigned before WhereClause is called.
            Dim pInfo As PropertyInfo
            pInfo = DBFunctions.GetProperty(currentType, PropertyName)
            'Set A to the final CXDBField attribute of the property info object
            Dim A As CXDBFieldAttribute = CXDBFieldAttribute.GetDBFieldInfo(pInfo)
            ' A property without CXDBFieldAttribute cannot be mapped to a column, so construction
            ' fails with CXAppException instead of producing a filter with no column.
            If Not A Is Nothing Then
                With Me
                    ' Both branches store DBFieldName; an alias only sets
                    ' ColumnNameIncludeTableName, which makes ColumnSQL emit the name as written
                    ' instead of prefixing the source table, matching the aliased form
                    ' CXDBFieldAttribute.FieldSQL writes.
                    If A.FieldAlias = String.Empty Then
                        .ColumnName = A.DBFieldName
                    Else
                        'Set the column name to the naked, column name
                        .ColumnName = A.DBFieldName
                        'Set the column name property to prepend the table name to it
                        .ColumnNameIncludeTableName = True
                    End If
                End With
            Else
                Throw (New CXAppException("Invalid property or object type."))
            End If
        End Sub

        '''<summary>
        '''  Creates an instance of <see cref="CXRangeFilter" type="class" />.
        '''</summary>
        '''<param name="sColumnName">The name of the column or field that the filter will be applied to in the resulting SQL Statement</param>
        '''<param name="iOperator">The <see cref="ConditionOperator"/> enum that defines what comparison operator will be applied between the column name and
        ''' the value(s).</param>
        '''<param name="oValue1">The value (or possibly the only value) that the column will compared to.</param>
        '''<param name="oValue2">For certain operators (namely Between) the second value that the column will compared to.</param>
        '''<param name="bIsDateType">Flag to add the database-specific quotes, pound signs, or other symbols which surround literal dates.</param>
        '''<remarks>
        '''  Initializes these properties: ColumnName, Operator, Value1, Value2, IsDateType
        '''</remarks>
        Public Sub New(ByVal sColumnName As String, ByVal iOperator As ConditionOperator, _
        ByVal oValue1 As Object, ByVal oValue2 As Object, ByVal bIsDateType As Boolean)
            ' Does not touch ColumnNameIncludeTableName; the overload below sets it as well.
            With Me
                .ColumnName = sColumnName
                .Operator = iOperator
                .Value1 = oValue1
                .Value2 = oValue2
                .IsDateType = bIsDateType
            End With
        End Sub

        '''<summary>
        '''  Creates an instance of <see cref="CXRangeFilter" type="class" />.
        '''</summary>
        '''<param name="sColumnName">The name of the column or field that the filter will be applied to in the resulting SQL Statement</param>
        '''<param name="iOperator">The <see cref="ConditionOperator"/> enum that defines what comparison operator will be applied between the column name and
        ''' the value(s).</param>
        '''<param name="oValue1">The value (or possibly the only value) that the column will compared to.</param>
        '''<param name="oValue2">For certain operators (namely Between) the second value that the column will compared to.</param>
        '''<param name="bIsDateType">Flag to add the database-specific quotes, pound signs, or other symbols which surround literal dates.</param>
        '''<param name="bColumnNameIncludeTableName">Flag to signal that <see cref="ColumnName"/> include a Table or View name to preface the column or field name.</param>
        '''<remarks>
        '''  Initializes these properties: ColumnName, Operator, Value1, Value2, IsDateType, ColumnNameIncludeTableName.
        '''</remarks>
        Public Sub New(ByVal sColumnName As String, ByVal iOperator As ConditionOperator, _
        ByVal oValue1 As Object, ByVal oValue2 As Object, ByVal bIsDateType As Boolean, ByVal bColumnNameIncludeTableName As String)
            With Me
                .ColumnName = sColumnName
                .Operator = iOperator
                .Value1 = oValue1
                .Value2 = oValue2
                .IsDateType = bIsDateType
                ' CBool converts the string, so "True", "False" or a numeric string work, and a
                ' string that is neither throws InvalidCastException.
                .ColumnNameIncludeTableName = CBool(bColumnNameIncludeTableName)
            End With
        End Sub

#End Region

#Region " Public Properties "
        Public Property IsDateType() As Boolean
            Get
                Return mIsDateType
            End Get
            Set(ByVal Value As Boolean)
                mIsDateType = Value
            End Set
        End Property

        Public Property [Operator]() As ConditionOperator
            Get
                Dim tempOperator As ConditionOperator
                tempOperator = mOperator
                Return tempOperator
            End Get
            Set(ByVal Value As ConditionOperator)
                mOperator = Value
            End Set
        End Property

        Public Property Value1() As Object
            Get
                Dim tempValue1 As Object
                tempValue1 = mValue1
                Return tempValue1
            End Get
            Set(ByVal Value As Object)
                mValue1 = Value
            End Set
        End Property

        Public Property Value2() As Object
            Get
                Dim tempValue2 As Object
                tempValue2 = mValue2
                Return tempValue2
            End Get
            Set(ByVal Value As Object)
                mValue2 = Value
            End Set
        End Property
#End Region

#Region " Other Private Methods "
        '"SourceTable.[SourceColumn] BETWEEN Value1 AND Value2"

        Private Function BetweenAndClause(ByVal strSrcTable As String, ByVal [IsNot] As Boolean, ByRef cmd As IDbCommand, ByVal FilterIndex As Integer) As String
            ' Builds the range condition and registers its parameters on cmd; FilterIndex goes
            ' into every parameter name so the text matches the names InitSelectCmdParams creates.
            Dim strCriteria As String
            'Added to handle Alternative Key Setting instead of @ (e.g. :)
            If DBFunctions.pMark = String.Empty Then
                DBFunctions.pMark = "@"
            End If
            Dim bOK1 As Boolean
            Dim bOK2 As Boolean

            ' A value counts as present when it is a non-empty string or any non-string that is
            ' not Nothing, so 0 or False still count.
            If TypeOf Value1 Is String Then
                bOK1 = Value1 <> String.Empty
            Else
                bOK1 = Not (Value1 Is Nothing)
            End If

            If TypeOf Value2 Is String Then
                bOK2 = Value2 <> String.Empty
            Else
                bOK2 = Not (Value2 Is Nothing)
            End If

            ' Example with pMark "@", SafeColumnName "OrderDate", FilterIndex 3 and source table
            ' Orders: the text is "Orders.[OrderDate] Between @OrderDate31 AND @OrderDate32", and
            ' two parameters with those names are added.
            If bOK1 And bOK2 Then
                Dim pNM2 As String
                Dim pNM1 As String
                pNM1 = pMark & SafeColumnName() & FilterIndex.ToString() & "1"
                pNM2 = pMark & SafeColumnName() & FilterIndex.ToString() & "2"
                ' The negated range is written as two comparisons on the same two parameters, not
                ' as NOT BETWEEN.
                If [IsNot] Then
                    strCriteria = "(" & ColumnSQL(strSrcTable) & " < " & pNM1 & _
                    " OR " & ColumnSQL(strSrcTable) & " > " & pNM2 & ")"
                Else
                    strCriteria = ColumnSQL(strSrcTable) & " Between " _
                        & pNM1 & " AND " & _
                        pNM2
                End If
                InitSelectCmdParams(cmd, True, FilterIndex)

            ElseIf bOK1 Then
                strCriteria = ColumnSQL(strSrcTable) & " = " & pMark & _
                SafeColumnName() & FilterIndex.ToString()
                InitSelectCmdParams(cmd, False, FilterIndex)

            ElseIf bOK2 Then
                strCriteria = ColumnSQL(strSrcTable) & " = " & pMark & _
                SafeColumnName() & FilterIndex.ToString()
                If Not cmd Is Nothing Then
                    Dim param2 As IDbDataParameter = cmd.CreateParameter
                    param2.ParameterName = pMark & SafeColumnName() & FilterIndex.ToString()
                    param2.Value = Value2
                    If IsDateType = True Then param2.DbType = DbType.DateTime
                    cmd.Parameters.Add(param2)
                End If

            Else

                ' No usable bound gives an empty string, which CXFilters.WhereClause skips, and no
                ' parameter is added.
                strCriteria = ""
            End If

            Return strCriteria
        End Function
        ''' <summary>
        ''' Adds the parameters the SQL text refers to; names must be built exactly as in
        ''' BetweenAndClause and WhereClause, or the command text would refer to parameters that
        ''' were never added.
        ''' </summary>
        Private Sub InitSelectCmdParams(ByRef cmd As IDbCommand, ByVal blnBetween As Boolean, ByVal FilterIndex As Integer)
            ' With no command, as from CXFilters.ToString, only the SQL text is produced and no
            ' parameters are created.
            If cmd Is Nothing Then Exit Sub
            'Added to handle Alternative Key Setting instead of @ (e.g. :)
            If DBFunctions.pMark = String.Empty Then
                DBFunctions.pMark = "@"
            End If
            Dim param As IDbDataParameter

            ' Range mode adds two parameters, suffixed 1 and 2, carrying Value1 and Value2.
            If blnBetween Then
                param = cmd.CreateParameter
                With param
                    .ParameterName = pMark & SafeColumnName() & FilterIndex.ToString() & "1"
                    .Value = Value1
                End With
                If IsDateType = True Then param.DbType = DbType.DateTime
                cmd.Parameters.Add(param)

                param = cmd.CreateParameter
                With param
                    .ParameterName = pMark & SafeColumnName() & FilterIndex.ToString() & "2"
                    .Value = Value2
                End With
                If IsDateType = True Then param.DbType = DbType.DateTime
                cmd.Parameters.Add(param)

            Else
                'SafeColumnName() and FilterIndex are 'program-driven' values and not user input.
                param = cmd.CreateParameter
                With param
                    .ParameterName = pMark & SafeColumnName() & FilterIndex.ToString()
                    'Don't require user to add the wildcard chars
                    If Me.Operator = ConditionOperator.LikeWise OrElse Me.Operator = ConditionOperator.NotContains Then
                        If InStr(CStr(Value1), "%") <= 0 Then
                            .Value = "%" & Value1 & "%"
                        Else
                            .Value = Value1
                        End If
                    Else
                        .Value = Value1
                    End If
                End With
                If IsDateType = True Then param.DbType = DbType.DateTime
                cmd.Parameters.Add(param)
            End If
        End Sub
#End Region

#Region " CXFilterBase Public Methods "
        '''<include file='Examples.xml' path='Filters//Filter[@name="Where Clause Example"]/*' />
        Public Overrides Function WhereClause(ByVal strSrcTable As String, ByRef cmd As IDbCommand, ByVal FilterIndex As Integer) As String
            ' Returns one condition without the WHERE keyword, or an empty string when there is
            ' nothing to compare, and adds any needed parameters to cmd.
            Dim strWhere As String

            ' The column quote markers and the parameter marker are shared settings; each falls
            ' back to [, ] and @ when empty, and the default is stored for later calls.
            If leftM = String.Empty Then
                leftM = "["
            End If
            If RightM = String.Empty Then
                RightM = "]"
            End If
            'Added to handle Alternative Key Setting instead of @ (e.g. :)
            If pMark = String.Empty Then
                pMark = "@"
            End If
            strSrcTable = strSrcTable

            If Me.Operator = ConditionOperator.Between Or Me.Operator = ConditionOperator.NotBetween Then
                Return BetweenAndClause(strSrcTable, Me.Operator = ConditionOperator.NotBetween, cmd, FilterIndex)
            Else
                ' Null and empty tests ignore Value1 and Value2 and add no parameters, returning
                ' text such as "Orders.[Name] IS NULL".
                Select Case Me.Operator
                    Case ConditionOperator.NotIsEmpty
                        Return ColumnSQL(strSrcTable) & " <> ''"
                    Case ConditionOperator.NotIsNull
                        Return ColumnSQL(strSrcTable) & " IS NOT NULL"
                    Case ConditionOperator.IsEmpty
                        Return ColumnSQL(strSrcTable) & " = ''"
                    Case ConditionOperator.IsNull
                        Return ColumnSQL(strSrcTable) & " IS NULL"
                End Select

                ' bOK stays False when Value1 is Nothing and is False for an empty string; a value
                ' CStr cannot convert throws and is treated as usable.
                Dim bOK As Boolean
                If Not (Value1 Is Nothing) Then
                    Try
                        bOK = CStr(Value1) <> ""  'a string is always ok
                    Catch
                        bOK = True  'a number is always ok
                    End Try
                End If

                ' Example for GreaterThan with source table Orders, SafeColumnName "Total",
                ' FilterIndex 0 and pMark "@": the text is "Orders.[Total] > @Total0" and one
                ' parameter @Total0 holds Value1.
                If bOK Then
                    Select Case Me.Operator
                        Case ConditionOperator.LikeWise 'the column name is 'program-driven' and not user input.
                            strWhere = ColumnSQL(strSrcTable) & " Like " & pMark & _
                            SafeColumnName() & FilterIndex.ToString()
                        Case ConditionOperator.Equal
                            strWhere = ColumnSQL(strSrcTable) & " = " & pMark & _
                            SafeColumnName() & FilterIndex.ToString()
                        Case ConditionOperator.GreaterThan
                            strWhere = ColumnSQL(strSrcTable) & " > " & pMark & _
                            SafeColumnName() & FilterIndex.ToString()
                        Case ConditionOperator.GreaterThanOrEqualTo
                            strWhere = ColumnSQL(strSrcTable) & " >= " & pMark & _
                            SafeColumnName() & FilterIndex.ToString()
                        Case ConditionOperator.LessThan
                            strWhere = ColumnSQL(strSrcTable) & " < " & pMark & _
                            SafeColumnName() & FilterIndex.ToString()
                        Case ConditionOperator.LessThanOrEqualTo
                            strWhere = ColumnSQL(strSrcTable) & " <= " & pMark & _
                            SafeColumnName() & FilterIndex.ToString()
                        Case ConditionOperator.NotContains
                            strWhere = ColumnSQL(strSrcTable) & " Not Like " & pMark & _
                            SafeColumnName() & FilterIndex.ToString()
                        Case ConditionOperator.NotEqual
                            strWhere = ColumnSQL(strSrcTable) & " <> " & pMark & _
                            SafeColumnName() & FilterIndex.ToString()
                    End Select
                    ' The parameter is added after the text is built, using the same name formula,
                    ' so text and parameter stay in step.
                    InitSelectCmdParams(cmd, False, FilterIndex)
                    Return strWhere
                Else
                    Return ""
                End If
            End If
        End Function

        ''' <summary>
        ''' With ColumnNameIncludeTableName the stored name is used as written, with every [ and ]
        ''' swapped for the configured markers, e.g. "[Orders].[ID]" becomes "`Orders`.`ID`" when
        ''' both markers are a backtick; otherwise strSrcTable, a dot and the marked column are
        ''' joined, e.g. "Orders.[ID]".
        ''' </summary>
        Private Function ColumnSQL(ByVal strSrcTable As String) As String
            If leftM = String.Empty Then
                leftM = "["
            End If
            If RightM = String.Empty Then
                RightM = "]"
            End If

            'string returned should look like this:
            '  "[Sources].[ID]"
            Dim strNameOnly As String
            If ColumnNameIncludeTableName = True Then
                'Replace any [ and ] in ColumnName with DBFunctions.leftM and DBFunctions.RightM
                strNameOnly = Replace(Me.ColumnName, "[", leftM, 1, , CompareMethod.Binary)
                strNameOnly = Replace(strNameOnly, "]", RightM, 1, , CompareMethod.Binary)
                Return strNameOnly
            Else
                Return String.Concat(strSrcTable, ".", leftM, Me.ColumnName, RightM)
            End If
        End Function
#End Region

#Region " Cloneable"
        ''' <summary>
        ''' Deep copies through a BinaryFormatter round trip in memory; Position must go back to 0
        ''' before Deserialize, and a non-serializable Value1 or Value2 makes Serialize throw.
        ''' </summary>
        Protected Overrides Function CloneMe() As CXFilterBase
            Dim ms As New MemoryStream
            Dim bf As New BinaryFormatter

            bf.Serialize(ms, Me)
            ms.Position = 0

            Return CType(bf.Deserialize(ms), CXFilterBase)
        End Function
#End Region

    End Class

End Namespace
