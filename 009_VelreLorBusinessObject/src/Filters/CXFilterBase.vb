Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports VelreLor.BusinessObject.CustomAttribute

Namespace Filters
#Region " Class: CXFilterBase "
''' <summary>
''' Base for one search condition: a subclass turns its settings into SQL text plus command
''' parameters through WhereClause, and CXFilters combines several of them.
''' </summary>
<Serializable()> _
Public MustInherit Class CXFilterBase
    Implements ICloneable

    ' This class CXFilterBase is a base class

    ' Properties:
    ' ColumnName

    ' Methods:
    ' WhereClause


#Region "Fields"
    Private mstrColumnName As String
    ''' <summary>
    ''' When True, ColumnName is written into the SQL verbatim, with no table prefix or brackets, so
    ''' it can already hold a qualified or aliased name.
    ''' </summary>
    Private mblnColumnNameIncludeTableName As Boolean = False
#End Region

#Region "Constructors"

#End Region

#Region "Properties"

    Public Property ColumnNameIncludeTableName() As Boolean
        Get
            Return Me.mblnColumnNameIncludeTableName
        End Get
        Set(ByVal Value As Boolean)
            mblnColumnNameIncludeTableName = Value
        End Set
    End Property

    Public Property ColumnName() As String
        Get
            Dim strReturn As String
            strReturn = Me.mstrColumnName
            Return strReturn
        End Get
        Set(ByVal Value As String)
            mstrColumnName = Value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' Derives a parameter-name fragment from the column: spaces, brackets and dots become
    ''' underscores, so "[Order Date]" gives "_Order_Date_" and "o.Price" gives "o_Price"; all other
    ''' characters pass through unchanged.
    ''' </summary>
    Protected Function SafeColumnName() As String
        Dim temp As String
        temp = ColumnName
        temp = Replace(temp, " ", "_", 1, -1, CompareMethod.Text)

        ' Replace all invalid characters in key name for parameter
        temp = Replace(temp, "[", "_", 1, -1, CompareMethod.Text)
        temp = Replace(temp, "]", "_", 1, -1, CompareMethod.Text)
        temp = Replace(temp, ".", "_", 1, -1, CompareMethod.Text)
        Return temp
    End Function

    ''' <summary>
    ''' Subclasses return the condition without the WHERE keyword, or an empty string when there is
    ''' nothing to filter, and add to cmd every parameter the text names. FilterIndex is prefixed to
    ''' parameter names so that conditions on the same column in different groups do not collide.
    ''' </summary>
    Public MustOverride Function WhereClause(ByVal strSrcTable As String, ByRef cmd As IDbCommand, ByVal FilterIndex As Integer) As String

    ''' <summary>
    ''' Delegates to CloneMe so each subclass chooses how to copy itself.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim cloned As Object = CloneMe()
        Return cloned
    End Function

    Protected MustOverride Function CloneMe() As CXFilterBase

#End Region


End Class
#End Region

#Region " Class CXRangeFilter "
''' <summary>
''' Compares one column against one or two values, or tests it for null or empty, depending on
''' Operator.
''' </summary>
<Serializable()> _
Public Class CXRangeFilter
    Inherits CXFilterBase

#Region "Fields"
    Private mOperator As ConditionOperator
    Private mValue1 As Object
    Private mValue2 As Object
    ''' <summary>
    ''' When True, every parameter this filter creates is typed as DbType.DateTime.
    ''' </summary>
    Private mIsDateType As Boolean
#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Takes the column from the CXDBFieldAttribute of the named property; Operator and the values
    ''' are left at their defaults. When the field has an alias, ColumnNameIncludeTableName is set
    ''' so ColumnSQL uses the field name without the table prefix.
    ''' </summary>
    Public Sub New(ByVal currentType As Type, ByVal PropertyName As String)
        ' Find fiel infofrom currentType and PropertyName

        Dim pi As Reflection.PropertyInfo = DBFunctions.GetProperty(currentType, PropertyName)
        Dim fieldInfo As CXDBFieldAttribute = CXDBFieldAttribute.GetDBFieldInfo(pi)

        If Not fieldInfo Is Nothing Then
            With Me
                ' Set ColumnName and ColumnNameIncludeTableName
                If fieldInfo.FieldAlias = String.Empty Then
                    .ColumnName = fieldInfo.DBFieldName
                Else
                    .ColumnName = fieldInfo.DBFieldName
                    .ColumnNameIncludeTableName = True
                End If
            End With
        Else
            ' Raised when no field information is found for the property.
            Throw New CXAppException("Invalid property or object type.")

        End If

    End Sub

    Public Sub New(ByVal sColumnName As String, ByVal iOperator As ConditionOperator, ByVal oValue1 As Object, ByVal oValue2 As Object, ByVal bIsDateType As Boolean)
        With Me
            .ColumnName = sColumnName
            .Operator = iOperator
            .Value1 = oValue1
            .Value2 = oValue2
            .IsDateType = bIsDateType
        End With
    End Sub

    ''' <summary>
    ''' bColumnNameIncludeTableName is a String converted to Boolean on assignment, so it must be
    ''' text VB can convert, such as "True"; other text throws InvalidCastException.
    ''' </summary>
    Public Sub New(ByVal sColumnName As String, ByVal iOperator As ConditionOperator, ByVal oValue1 As Object, ByVal oValue2 As Object, ByVal bIsDateType As Boolean, ByVal bColumnNameIncludeTableName As String)
        With Me
            .ColumnName = sColumnName
            .Operator = iOperator
            .Value1 = oValue1
            .Value2 = oValue2
            .IsDateType = bIsDateType
            .ColumnNameIncludeTableName = bColumnNameIncludeTableName
        End With
    End Sub
#End Region

#Region "Properties"
    Public Property IsDateType() As Boolean
        Get
            Return Me.mIsDateType
        End Get
        Set(ByVal Value As Boolean)
            mIsDateType = Value
        End Set
    End Property

    Public Property [Operator]() As ConditionOperator
        Get
            Dim enumReturn As ConditionOperator
            enumReturn = Me.mOperator
            Return enumReturn
        End Get
        Set(ByVal Value As ConditionOperator)
            Me.mOperator = Value
        End Set
    End Property

    Public Property Value1() As Object
        Get
            Return Me.mValue1
        End Get
        Set(ByVal Value As Object)
            Me.mValue1 = Value
        End Set
    End Property

    Public Property Value2() As Object
        Get
            Return Me.mValue2
        End Get
        Set(ByVal Value As Object)
            Me.mValue2 = Value
        End Set
    End Property
#End Region

#Region "Methods"
    Private Function BetweenAndClause(ByVal strSrcTable As String, ByVal [IsNot] As Boolean, ByRef cmd As IDbCommand, ByVal FilterIndex As Integer) As String
        Dim result As String

        Dim blnValue1HasInput As Boolean
        ' A value counts as given when it is a non-empty string or any other non-Nothing object;
        ' the same rule is applied to Value2 below.
        If TypeOf Value1 Is String Then
            blnValue1HasInput = (CType(Value1, String) <> String.Empty)
        Else
            blnValue1HasInput = (Value1 IsNot Nothing)
        End If

        Dim blnValue2HasInput As Boolean
        If TypeOf Value2 Is String Then
            blnValue2HasInput = (CType(Value2, String) <> String.Empty)
        Else
            blnValue2HasInput = (Value2 IsNot Nothing)
        End If

        If blnValue1HasInput And blnValue2HasInput Then
            Dim value_1 As String = "@" + CStr(FilterIndex) + SafeColumnName() + "1"
            Dim value_2 As String = "@" + CStr(FilterIndex) + SafeColumnName() + "2"
            ' Query a string between two values
            If [IsNot] Then
                result = ColumnSQL(strSrcTable) + " < " + value_1 + " OR " + ColumnSQL(strSrcTable) + " > " + value_2
            Else
                result = ColumnSQL(strSrcTable) + " Between " + value_1 + " AND " + value_2
            End If
            ' Adds the two parameters whose names match value_1 and value_2 above; the names must
            ' stay identical in both places.
            InitSelectCmdParams(cmd, True, FilterIndex)
        ElseIf blnValue1HasInput Then
            ' Only check on in value 1, even if value 2 set the same as value 1.
            result = ColumnSQL(strSrcTable) + " = " + "@" + CStr(FilterIndex) + SafeColumnName()
            ' With only one bound given, the range collapses to an equality test on a single
            ' parameter named without the 1 or 2 suffix.
            InitSelectCmdParams(cmd, False, FilterIndex)
        ElseIf blnValue2HasInput Then
            ' ignore value 1, might be
            result = ColumnSQL(strSrcTable) + " = " + "@" + CStr(FilterIndex) + SafeColumnName()
            InitSelectCmdParams(cmd, False, FilterIndex)
            If cmd IsNot Nothing Then CType(cmd.Parameters(cmd.Parameters.Count - 1), IDataParameter).Value = Value2
        Else
            ' Neither bound is given, so the text is empty: CXFilters.WhereClause drops this
            ' filter, and no parameter is added.
            result = ""
        End If

        Return result
    End Function

    Private Sub InitSelectCmdParams(ByRef cmd As IDbCommand, ByVal blnBetween As Boolean, ByVal FilterIndex As Integer)

        ' With no command, as when CXFilters.ToString renders text only, the clause text is still
        ' produced but no parameters are created.
        If cmd Is Nothing Then
            Exit Sub
        End If
        ' Init parameters
        Dim p As IDbDataParameter
        ' Between mode adds two parameters, suffixed 1 and 2, holding Value1 and Value2; otherwise
        ' it adds one unsuffixed parameter holding Value1.
        If blnBetween Then
            p = cmd.CreateParameter()
            With p
                .ParameterName = "@" + CStr(FilterIndex) + SafeColumnName() + "1"
                .Value = Value1
            End With
            ' Without IsDateType, the provider infers the parameter type from the value.
            If Me.IsDateType Then
                p.DbType = DbType.DateTime ' Now set here, should set in calling class
            End If
            cmd.Parameters.Add(p)

            p = cmd.CreateParameter()
            With p
                .ParameterName = "@" + CStr(FilterIndex) + SafeColumnName() + "2"
                .Value = Value2
            End With
            If Me.IsDateType Then
                p.DbType = DbType.DateTime
            End If
            cmd.Parameters.Add(p)
        Else
            p = cmd.CreateParameter()
            With p
                .ParameterName = "@" + CStr(FilterIndex) + SafeColumnName()
                .Value = Value1
            End With
            If Me.IsDateType Then
                p.DbType = DbType.DateTime
            End If
            cmd.Parameters.Add(p)
        End If
    End Sub

    Public Overrides Function WhereClause(ByVal strSrcTable As String, ByRef cmd As IDbCommand, ByVal FilterIndex As Integer) As String
        Dim result As String

        ' The table name is bracketed once here and passed to ColumnSQL, so callers give it bare:
        ' "Orders" becomes "[Orders]".
        strSrcTable = "[" + strSrcTable + "]"
        If Me.Operator = ConditionOperator.Between Or Me.Operator = ConditionOperator.NotBetween Then
            result = BetweenAndClause(strSrcTable, (Me.Operator = ConditionOperator.NotBetween), cmd, FilterIndex)
        Else

            Select Case Me.Operator
                ' Null and empty tests need no value: they return at once, ignore Value1 and add
                ' no parameter.
                Case ConditionOperator.NotIsEmpty
                    result = ColumnSQL(strSrcTable) + " <> ''"
                    Return result
                Case ConditionOperator.NotIsNull
                    result = ColumnSQL(strSrcTable) + " IS NOT NULL"
                    Return result
                Case ConditionOperator.IsEmpty
                    result = ColumnSQL(strSrcTable) + " = ''"
                    Return result
                Case ConditionOperator.IsNull
                    result = ColumnSQL(strSrcTable) + " IS NULL"
                    Return result
                Case Else
            End Select

            ' Check if value1 is not empty before use operator beside = != is null, is empty...
            Dim blnValue1HasInput As Boolean = False
            ' Value1 must be set and non-empty as text before any comparison is built; if CStr
            ' cannot convert it, it still counts as input. Nothing or "" yields an empty
            ' condition, so an unfilled search field simply drops out.
            If Not Value1 Is Nothing Then
                Try
                    blnValue1HasInput = (CStr(Value1) <> "")
                Catch
                    blnValue1HasInput = True
                End Try
            End If

            If blnValue1HasInput Then
                Select Case Me.Operator
                    ' LikeWise and NotContains pass Value1 unchanged, so any wildcards must
                    ' already be in the value.
                    Case ConditionOperator.LikeWise
                        result = ColumnSQL(strSrcTable) + " Like @" + CStr(FilterIndex) + SafeColumnName()
                    Case ConditionOperator.Equal
                        result = ColumnSQL(strSrcTable) + " = @" + CStr(FilterIndex) + SafeColumnName()
                    Case ConditionOperator.GreaterThan
                        result = ColumnSQL(strSrcTable) + " > @" + CStr(FilterIndex) + SafeColumnName()
                    Case ConditionOperator.GreaterThanOrEqualTo
                        result = ColumnSQL(strSrcTable) + " >= @" + CStr(FilterIndex) + SafeColumnName()
                    Case ConditionOperator.LessThan
                        result = ColumnSQL(strSrcTable) + " <@" + CStr(FilterIndex) + SafeColumnName()
                    Case ConditionOperator.LessThanOrEqualTo
                        result = ColumnSQL(strSrcTable) + " <=@" + CStr(FilterIndex) + SafeColumnName()
                    Case ConditionOperator.NotContains
                        result = ColumnSQL(strSrcTable) + " Not Like @" + CStr(FilterIndex) + SafeColumnName()
                    Case ConditionOperator.NotEqual
                        result = ColumnSQL(strSrcTable) + " <> @" + CStr(FilterIndex) + SafeColumnName()
                    Case Else
                End Select
                ' Set parameters
                InitSelectCmdParams(cmd, False, FilterIndex)
            Else
                result = ""
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Qualifies the bracketed column with the table unless ColumnNameIncludeTableName is set:
    ''' "[Orders]" and "Price" give "[Orders].[Price]".
    ''' </summary>
    Private Function ColumnSQL(ByVal strSrcTable As String) As String
        If Me.ColumnNameIncludeTableName Then
            Return Me.ColumnName
        Else
            Return strSrcTable + ".[" + Me.ColumnName + "]"
        End If
    End Function

    ''' <summary>
    ''' Deep copy through a BinaryFormatter round trip, so Value1 and Value2 must be serializable
    ''' objects as well.
    ''' </summary>
    Protected Overrides Function CloneMe() As CXFilterBase
        Dim ms As New MemoryStream
        Dim f As New BinaryFormatter
        f.Serialize(ms, Me)
        ms.Position = 0
        Return CType(f.Deserialize(ms), CXFilterBase)
    End Function

#End Region


End Class

#End Region

End Namespace
