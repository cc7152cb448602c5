Imports System.Reflection

Namespace CustomAttribute

    ''' <summary>
    ''' Marks a property as holding a date; TimeOnly defaults to False, and AllowMultiple False
    ''' allows at most one per property.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> _
    Public Class IsDateTypeAttribute
        Inherits Attribute

        Private mblnTimeOnly As Boolean

        Public Property TimeOnly() As Boolean
            Get
                Return mblnTimeOnly
            End Get
            Set(ByVal Value As Boolean)
                mblnTimeOnly = Value
            End Set
        End Property

        Public Sub New()
            mblnTimeOnly = False
        End Sub

        Public Sub New(ByVal blnTimeOnly As Boolean)
            mblnTimeOnly = blnTimeOnly
        End Sub

        ''' <summary>
        ''' Returns the attribute so TimeOnly can be read, or Nothing when the property is not
        ''' marked.
        ''' </summary>
        Public Shared Function GetIsDateTypeAttribute(ByVal Field As PropertyInfo) As IsDateTypeAttribute
            Dim attrs() As Object = Field.GetCustomAttributes(GetType(IsDateTypeAttribute), True)
            If attrs.Length > 0 Then
                Return CType(attrs(0), IsDateTypeAttribute)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Tests only for presence, without reading TimeOnly.
        ''' </summary>
        Public Shared Function IsDateType(ByVal Field As PropertyInfo) As Boolean
            Return Attribute.IsDefined(Field, GetType(IsDateTypeAttribute))
        End Function
    End Class

    ''' <summary>
    ''' Gives a property a display name, kept in resourceName and read back through DisplayName.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False, Inherited:=True)> _
    Public Class BusinessPropertyAttribute
        Inherits Attribute

        Private resourceName As String = ""

        Public Sub New(ByVal name As String)
            resourceName = name
        End Sub

        Public Property DisplayName() As String
            Get
                Return resourceName
            End Get
            Set(ByVal Value As String)
                resourceName = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Maps a property to a database column with an optional alias, and holds size, type,
    ''' precision, scale and stored procedure ordinal settings that are only stored in this class.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class CXDBFieldAttribute
        Inherits Attribute

        Private mstrDBFieldName As String = ""
        Private mstrFieldAlias As String = ""
        Private mFlags As CXDBFieldFlags
        Private mbytScale As Byte
        Private mbytPrecision As Byte
        Private mlngSize As Integer
        Private mlngDataType As Integer
        Private mintSPUpdateOrdinal As Integer
        Private mintSPKeyOrdinal As Integer

        Public Sub New()
        End Sub

        ' Positional form: the source column name and the description are not kept.
        Public Sub New(ByVal DBFieldName As String, ByVal Flags As CXDBFieldFlags, ByVal DataType As CXDataTypeEnum, ByVal Size As Integer, ByVal Scale As Byte, ByVal FieldAlias As String, ByVal SourceColumn As String, ByVal Description As String)
            mstrDBFieldName = DBFieldName
            mFlags = Flags
            mlngDataType = DataType
            mlngSize = Size
            mbytScale = Scale
            mstrFieldAlias = FieldAlias
        End Sub

        Public Property SPKeyOrdinal() As Integer
            Get
                Return mintSPKeyOrdinal
            End Get
            Set(ByVal Value As Integer)
                mintSPKeyOrdinal = Value
            End Set
        End Property

        Public Property SPUpdateOrdinal() As Integer
            Get
                Return mintSPUpdateOrdinal
            End Get
            Set(ByVal Value As Integer)
                mintSPUpdateOrdinal = Value
            End Set
        End Property

        Public Property DataType() As Integer
            Get
                Return mlngDataType
            End Get
            Set(ByVal Value As Integer)
                mlngDataType = Value
            End Set
        End Property

        Public Property Size() As Integer
            Get
                Return mlngSize
            End Get
            Set(ByVal Value As Integer)
                mlngSize = Value
            End Set
        End Property

        Public Property Precision() As Byte
            Get
                Return mbytPrecision
            End Get
            Set(ByVal Value As Byte)
                mbytPrecision = Value
            End Set
        End Property

        Public Property Scale() As Byte
            Get
                Return mbytScale
            End Get
            Set(ByVal Value As Byte)
                mbytScale = Value
            End Set
        End Property

        Public Property Flags() As CXDBFieldFlags
            Get
                Return mFlags
            End Get
            Set(ByVal Value As CXDBFieldFlags)
                mFlags = Value
            End Set
        End Property

        Public Property DBFieldName() As String
            Get
                Return mstrDBFieldName
            End Get
            Set(ByVal Value As String)
                mstrDBFieldName = Value
            End Set
        End Property

        Public Property FieldAlias() As String
            Get
                Return mstrFieldAlias
            End Get
            Set(ByVal Value As String)
                mstrFieldAlias = Value
            End Set
        End Property

        ''' <summary>
        ''' A set alias wins over the column name: DBFieldName "CustName" with alias "Name" gives
        ''' "Name".
        ''' </summary>
        Public ReadOnly Property PropertyDBName() As String
            Get
                If FieldAlias <> "" Then
                    Return FieldAlias
                End If
                Return DBFieldName
            End Get
        End Property

        ''' <summary>
        ''' Spaces become underscores, e.g. "Order Date" gives "Order_Date".
        ''' </summary>
        Public ReadOnly Property SafeDBName() As String
            Get
                Return PropertyDBName.Replace(" ", "_")
            End Get
        End Property

        ''' <summary>
        ''' Without an alias the column is qualified with DBTableName, e.g. "Orders.[ID]"; with one,
        ''' DBFieldName is used as written after swapping [ and ] for the configured markers,
        ''' followed by " AS " and the alias, e.g. "[C].[Name] AS CustName". The swap is stored back
        ''' into DBFieldName, so later reads see the replaced markers.
        ''' </summary>
        Default Public ReadOnly Property FieldSQL(ByVal DBTableName As String) As String
            Get
                ' Empty markers fall back to [ and ] and are stored in DBFunctions for later
                ' callers.
                If DBFunctions.leftM = String.Empty Then
                    DBFunctions.leftM = "["
                End If
                If DBFunctions.RightM = String.Empty Then
                    DBFunctions.RightM = "]"
                End If
                Dim strSQL As String
                If FieldAlias = "" Then
                    strSQL = DBTableName & "." & DBFunctions.leftM & DBFieldName & DBFunctions.RightM
                Else
                    DBFieldName = Replace(DBFieldName, "[", DBFunctions.leftM, 1, -1, CompareMethod.Binary)
                    DBFieldName = Replace(DBFieldName, "]", DBFunctions.RightM, 1, -1, CompareMethod.Binary)
                    strSQL = DBFieldName & " AS " & FieldAlias
                End If
                Return strSQL
            End Get
        End Property

        ''' <summary>
        ''' Uses the markers as they stand without filling in defaults, so they should already be
        ''' set, for example by an earlier FieldSQL call.
        ''' </summary>
        Public ReadOnly Property FieldOnlySQL() As String
            Get
                Return DBFunctions.leftM & DBFieldName & DBFunctions.RightM
            End Get
        End Property

        Public Shared Function IsDBField(ByVal Field As PropertyInfo) As Boolean
            Return Attribute.IsDefined(Field, GetType(CXDBFieldAttribute))
        End Function

        ''' <summary>
        ''' Returns the first CXDBFieldAttribute on the property, or Nothing when there is none;
        ''' UBound of an empty array is -1.
        ''' </summary>
        Public Shared Function GetDBFieldInfo(ByVal Field As PropertyInfo) As CXDBFieldAttribute
            Dim attrs() As Object = Field.GetCustomAttributes(GetType(CXDBFieldAttribute), True)
            If UBound(attrs) > -1 Then
                Return CType(attrs(0), CXDBFieldAttribute)
            End If
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Names the table a business class maps to and, optionally, a separate FROM source for
    ''' selects.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)> _
    Public Class CXDBTableAttribute
        Inherits Attribute

        Private mstrTableName As String
        Private mstrSelectFromClause As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal TableName As String)
            mstrTableName = TableName
        End Sub

        Public Property TableName() As String
            Get
                Return mstrTableName
            End Get
            Set(ByVal Value As String)
                mstrTableName = Value
            End Set
        End Property

        ''' <summary>
        ''' Falls back to TableName while no FROM clause is set, so a class with only TableName
        ''' "Orders" selects from "Orders".
        ''' </summary>
        Public Property SelectFromClause() As String
            Get
                If mstrSelectFromClause = "" Then
                    Return TableName
                End If
                Return mstrSelectFromClause
            End Get
            Set(ByVal Value As String)
                mstrSelectFromClause = Value
            End Set
        End Property

        ''' <summary>
        ''' The type filter also matches derived attribute types, so a CXDBTableWithSPAttribute is
        ''' found too; returns Nothing when the class has no table attribute.
        ''' </summary>
        Public Shared Function GetDBTableInfo(ByVal curType As Type) As CXDBTableAttribute
            Dim attrs() As Object = curType.GetCustomAttributes(GetType(CXDBTableAttribute), True)
            If UBound(attrs) > -1 Then
                Return CType(attrs(0), CXDBTableAttribute)
            End If
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Adds insert, select, delete and update stored procedure names to the table mapping.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)> _
    Public Class CXDBTableWithSPAttribute
        Inherits CXDBTableAttribute

        Public InsertStoredProcedure As String
        Public SelectStoredProcedure As String
        Public DeleteStoredProcedure As String
        Public UpdateStoredProcedure As String

        Public Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' Pairs a parent property name with a child property name; several pairs may sit on one
    ''' property.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=True)> _
    Public Class CXLinkPropertyAttribute
        Inherits Attribute

        Public ParentProperty As String
        Public ChildProperty As String

        Public Sub New(ByVal Parent As String, ByVal child As String)
            ParentProperty = Parent
            ChildProperty = child
        End Sub

        ''' <summary>
        ''' Returns Nothing rather than an empty array when no link is declared, so callers must
        ''' test for Nothing.
        ''' </summary>
        Public Shared Function GetLinkProperties(ByVal Field As PropertyInfo) As CXLinkPropertyAttribute()
            Dim attrs() As CXLinkPropertyAttribute = CType(Field.GetCustomAttributes(GetType(CXLinkPropertyAttribute), True), CXLinkPropertyAttribute())
            If UBound(attrs) > -1 Then
                Return attrs
            End If
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Names the business type a child property holds; GetChildTypeAttribute returns the first such
    ''' attribute or Nothing.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> _
    Public Class CXChildTypeAttribute
        Inherits Attribute

        Public BusinessType As Type

        Public Sub New(ByVal sType As Type)
            BusinessType = sType
        End Sub

        Public Shared Function GetChildTypeAttribute(ByVal Field As PropertyInfo) As CXChildTypeAttribute
            Dim attrs() As CXChildTypeAttribute = CType(Field.GetCustomAttributes(GetType(CXChildTypeAttribute), True), CXChildTypeAttribute())
            If UBound(attrs) > -1 Then
                Return attrs(0)
            End If
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Attaches named rules to a property; several may be stacked on one property.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=True)> _
    Public Class CXRuleAttribute
        Inherits Attribute

        Public RuleName As String

        Public Sub New(ByVal RName As String)
            RuleName = RName
        End Sub

        ''' <summary>
        ''' Unlike the other lookups, returns the array as it is, so an unmarked property yields an
        ''' empty array rather than Nothing.
        ''' </summary>
        Public Shared Function GetRuleAttribute(ByVal Field As PropertyInfo) As CXRuleAttribute()
            Dim attrs() As Object = Field.GetCustomAttributes(GetType(CXRuleAttribute), True)
            Return CType(attrs, CXRuleAttribute())
        End Function
    End Class

    ''' <summary>
    ''' Attaches a rule description to a method; GetRuleText returns it, or an empty string when the
    ''' method has none.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=False)> _
    Public Class CXRuleTextAttribute
        Inherits Attribute

        Public RuleText As String

        Public Sub New(ByVal RText As String)
            RuleText = RText
        End Sub

        Public Shared Function GetRuleText(ByVal Method As MethodInfo) As String
            Dim attrs() As CXRuleTextAttribute = CType(Method.GetCustomAttributes(GetType(CXRuleTextAttribute), True), CXRuleTextAttribute())
            If UBound(attrs) > -1 Then
                Return attrs(0).RuleText
            End If
            Return ""
        End Function
    End Class

End Namespace
