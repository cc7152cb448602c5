Option Strict On 
Option Explicit On 

Imports VelreLor.BusinessObject

''' <summary>
''' Serializable is needed because Clone copies through binary serialization, which writes every
''' field. So the object in TagVariant and everything reachable through Parent must be serializable
''' too, and the clone gets its own copies of them.
''' </summary>
<Serializable()> _
Public Class CXField
    Implements ICloneable

    Private mstrFieldName As String
    Private mstrDBName As String
    Private mstrDBNameIncludeTableName As String
    Private mstrFieldCaption As String 'kann resid enthalten
    Private mlngFieldControl As Integer
    Private mlngFieldCaptionControl As Integer
    Private mintFieldControlCategory As FieldControlCategoryEnum
    Private mlngFieldControlAlign As FieldControlAlignEnum
    Private mblnFieldReadOnly As Boolean
    Private mstrFieldMask As String
    Private mlngFieldDomainType As LookupFunctionTypeEnum
    Private mstrFieldDomainName As String 'kann resid enthalten
    Private mstrDataType As String
    Private mlngFieldType As FieldTypeEnum
    ''' <summary>
    ''' Holds any caller-supplied object; it is written out with the rest of the field when the
    ''' field is cloned, so it must be serializable.
    ''' </summary>
    Private mvntTagVariant As Object
    Private mstrFieldFormat As String
    Private mstrFormat As String
    Private mlngWidth As Integer
    Private mstrGroupPrefix As String 'kann resid enthalten
    Private mstrSubTotalPrefix As String 'kann resid enthalten
    Private mlngAggregateFunctionType As AggregateFunctionTypeEnum
    Private mblnWordWrap As Boolean
    Private mstrBoundObjectName As String
    Private mstrBoundObjectFieldName As String
    Private mstrBoundObjectSearchFieldName As String
    Private mstrBoundObjectDisplayName As String
    Private mstrCategory As String
    Private mstrTabPage As String
    Private mstrFrame As String
    Private mblnNotSearchable As Boolean
    Private mblnAllowNull As Boolean
    Private mlngDefaultSearchOperator As Integer
    Private mlngSearchFieldLeft As Integer
    Private mlngSearchFieldTop As Integer
    Private mlngSearchFieldWidth As Integer
    Private mlngSearchFieldHeight As Integer
    Private mblnShowBetweenAnd As Boolean
    Private mblnShowSearchOperator As Boolean
    Private mlngCSUseColumnSet As Integer
    Private mlngCSColumnSetColumn As Integer
    Private mlngCSColumnSetRow As Integer
    Private mlngCSColSpan As Integer
    Private mlngCSRowSpan As Integer
    Private mintPromptFormSearchFieldWidth As Integer
    Private mintFieldMaxLen As Integer
    ''' <summary>
    ''' Only the names in this list are read, by FormatConditions, and each one must name an entry
    ''' in the fourth-level ancestor's CXConditions; the stored values are never read here. It
    ''' starts as an empty list, not Nothing, so a new field can be iterated at once.
    ''' </summary>
    Private mobjfmtConditions As New NameValueList()
    ''' <summary>
    ''' Set by CXFields.Add. Every member that climbs Parent.Parent.Parent.Parent (caption text,
    ''' prefixes, conditions, format style, lookup list) throws a NullReferenceException while this
    ''' link or any link above it is unset.
    ''' </summary>
    Private mobjParent As CXFields
    Private mbytDecimalDigits As Byte
    ''' <summary>
    ''' Pipe-separated column widths such as "80|120|40", read by the two width properties below. It
    ''' must not be Nothing when they run, because Split is called outside their Try blocks.
    ''' </summary>
    Private mstrComboDropdownColumnWidth As String

    Friend Property ComboDropdownColumnWidth() As String
        Get
            ComboDropdownColumnWidth = mstrComboDropdownColumnWidth
        End Get
        Set(ByVal Value As String)
            mstrComboDropdownColumnWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the entry at the zero-based colIndex parsed as an integer, or -1 when the index is
    ''' out of range or the entry does not parse. With "80|120|x", index 1 gives 120, index 2 gives
    ''' -1 and index 3 gives -1.
    ''' </summary>
    Public ReadOnly Property ComboDropdownColumnWidthByIndex(ByVal colIndex As Integer) As Integer
        Get
            Dim strList() As String
            Dim intWidth As Integer
            strList = ComboDropdownColumnWidth.Split("|"c)
            Try
                intWidth = Integer.Parse(strList(colIndex))
            Catch
                intWidth = -1
            End Try
            Return intWidth
        End Get
    End Property

    ''' <summary>
    ''' Adds up every entry that parses and silently skips the rest, so "80|120|x" gives 200 and an
    ''' empty string gives 0. An addition that would overflow Integer throws inside the Try as well,
    ''' so that entry is skipped and the sum so far is kept.
    ''' </summary>
    Public ReadOnly Property ComboDropdowWidth() As Integer
        Get
            Dim strList() As String
            Dim intSumWidth As Integer
            Dim strWidth As String
            strList = ComboDropdownColumnWidth.Split("|"c)
            For Each strWidth In strList
                Try
                    intSumWidth += Integer.Parse(strWidth)
                Catch
                End Try
            Next
            Return intSumWidth
        End Get
    End Property

    Public Property DecimalDigits() As Byte
        Get
            DecimalDigits = mbytDecimalDigits
        End Get
        Set(ByVal Value As Byte)
            mbytDecimalDigits = Value
        End Set
    End Property

    Public Property AllowNull() As Boolean
        Get
            AllowNull = mblnAllowNull
        End Get
        Set(ByVal Value As Boolean)
            mblnAllowNull = Value
        End Set
    End Property

    Public Property FieldMaxLen() As Integer
        Get
            FieldMaxLen = mintFieldMaxLen
        End Get
        Set(ByVal Value As Integer)
            mintFieldMaxLen = Value
        End Set
    End Property

    ''' <summary>
    ''' Friend so that only this assembly, chiefly CXFields.Add, can attach a field to a collection.
    ''' </summary>
    Friend Property Parent() As CXFields
        Get
            Parent = mobjParent
        End Get
        Set(ByVal Value As CXFields)
            mobjParent = Value
        End Set
    End Property

    Public Property PromptFormSearchFieldWidth() As Integer
        Get
            PromptFormSearchFieldWidth = mintPromptFormSearchFieldWidth
        End Get
        Set(ByVal Value As Integer)
            mintPromptFormSearchFieldWidth = Value
        End Set
    End Property

    Public Property CSRowSpan() As Integer
        Get
            CSRowSpan = mlngCSRowSpan
        End Get
        Set(ByVal Value As Integer)
            mlngCSRowSpan = Value
        End Set
    End Property

    Public Property CSColSpan() As Integer
        Get
            CSColSpan = mlngCSColSpan
        End Get
        Set(ByVal Value As Integer)
            mlngCSColSpan = Value
        End Set
    End Property

    Public Property CSColumnSetRow() As Integer
        Get
            CSColumnSetRow = mlngCSColumnSetRow
        End Get
        Set(ByVal Value As Integer)
            mlngCSColumnSetRow = Value
        End Set
    End Property

    Public Property CSColumnSetColumn() As Integer
        Get
            CSColumnSetColumn = mlngCSColumnSetColumn
        End Get
        Set(ByVal Value As Integer)
            mlngCSColumnSetColumn = Value
        End Set
    End Property

    Public Property CSUseColumnSet() As Integer
        Get
            CSUseColumnSet = mlngCSUseColumnSet
        End Get
        Set(ByVal Value As Integer)
            mlngCSUseColumnSet = Value
        End Set
    End Property

    Public Property DBNameIncludeTableName() As String
        Get
            DBNameIncludeTableName = mstrDBNameIncludeTableName
        End Get
        Set(ByVal Value As String)
            mstrDBNameIncludeTableName = Value
        End Set
    End Property

    Public Property SearchFieldLeft() As Integer
        Get
            SearchFieldLeft = mlngSearchFieldLeft
        End Get
        Set(ByVal Value As Integer)
            mlngSearchFieldLeft = Value
        End Set
    End Property

    Public Property SearchFieldTop() As Integer
        Get
            SearchFieldTop = mlngSearchFieldTop
        End Get
        Set(ByVal Value As Integer)
            mlngSearchFieldTop = Value
        End Set
    End Property

    Public Property SearchFieldWidth() As Integer
        Get
            SearchFieldWidth = mlngSearchFieldWidth
        End Get
        Set(ByVal Value As Integer)
            mlngSearchFieldWidth = Value
        End Set
    End Property

    Public Property SearchFieldHeight() As Integer
        Get
            SearchFieldHeight = mlngSearchFieldHeight
        End Get
        Set(ByVal Value As Integer)
            mlngSearchFieldHeight = Value
        End Set
    End Property

    Public Property DefaultSearchOperator() As Integer
        Get
            DefaultSearchOperator = mlngDefaultSearchOperator
        End Get
        Set(ByVal Value As Integer)
            mlngDefaultSearchOperator = Value
        End Set
    End Property

    Public Property ShowSearchOperator() As Boolean
        Get
            ShowSearchOperator = mblnShowSearchOperator
        End Get
        Set(ByVal Value As Boolean)
            mblnShowSearchOperator = Value
        End Set
    End Property

    Public Property ShowBetweenAnd() As Boolean
        Get
            ShowBetweenAnd = mblnShowBetweenAnd
        End Get
        Set(ByVal Value As Boolean)
            mblnShowBetweenAnd = Value
        End Set
    End Property

    Public Property NotSearchable() As Boolean
        Get
            NotSearchable = mblnNotSearchable
        End Get
        Set(ByVal Value As Boolean)
            mblnNotSearchable = Value
        End Set
    End Property

    Public Property DataType() As String
        Get
            DataType = mstrDataType
        End Get
        Set(ByVal Value As String)
            mstrDataType = Value
        End Set
    End Property

    Public Property TabPage() As String
        Get
            TabPage = mstrTabPage
        End Get
        Set(ByVal Value As String)
            mstrTabPage = Value
        End Set
    End Property

    Public Property Frame() As String
        Get
            Frame = mstrFrame
        End Get
        Set(ByVal Value As String)
            mstrFrame = Value
        End Set
    End Property

    Public Property FieldControlCategory() As FieldControlCategoryEnum
        Get
            FieldControlCategory = mintFieldControlCategory
        End Get
        Set(ByVal Value As FieldControlCategoryEnum)
            mintFieldControlCategory = Value
        End Set
    End Property

    Public Property Category() As String
        Get
            Category = mstrCategory
        End Get
        Set(ByVal Value As String)
            mstrCategory = Value
        End Set
    End Property

    Public Property BoundObjectName() As String
        Get
            BoundObjectName = mstrBoundObjectName
        End Get
        Set(ByVal Value As String)
            mstrBoundObjectName = Value
        End Set
    End Property

    Public Property BoundObjectSearchFieldName() As String
        Get
            BoundObjectSearchFieldName = mstrBoundObjectSearchFieldName
        End Get
        Set(ByVal Value As String)
            mstrBoundObjectSearchFieldName = Value
        End Set
    End Property

    Public Property BoundObjectFieldName() As String
        Get
            BoundObjectFieldName = mstrBoundObjectFieldName
        End Get
        Set(ByVal Value As String)
            mstrBoundObjectFieldName = Value
        End Set
    End Property


    Public Property BoundObjectDisplayName() As String
        Get
            BoundObjectDisplayName = mstrBoundObjectDisplayName
        End Get
        Set(ByVal Value As String)
            mstrBoundObjectDisplayName = Value
        End Set
    End Property

    Friend Property fmtConditions() As NameValueList
        Get
            fmtConditions = mobjfmtConditions
        End Get
        Set(ByVal Value As NameValueList)
            mobjfmtConditions = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds a new CXConditions on every call. Each condition object is taken by reference from
    ''' the fourth-level ancestor's CXConditions, not copied, so changing an item in the result
    ''' changes the shared definition. A name already added is skipped, so the result holds no
    ''' duplicates.
    ''' </summary>
    Public ReadOnly Property FormatConditions() As CXConditions
        Get
            Dim objConditions As CXConditions
            Dim strConditionKey As String
            objConditions = CXConditions.NewConditions(Me.Parent.Parent.Parent.Parent)
            ' For Each over a NameObjectCollectionBase yields its names, not its values.
            For Each strConditionKey In Me.fmtConditions
                If Not objConditions.Contains(strConditionKey) Then
                    objConditions.Add(Me.Parent.Parent.Parent.Parent.CXConditions(strConditionKey))
                End If
            Next

            FormatConditions = objConditions
        End Get
    End Property

    Public Property dbName() As String
        Get
            dbName = mstrDBName
        End Get
        Set(ByVal Value As String)
            mstrDBName = Value
        End Set
    End Property

    Public Property FieldName() As String
        Get
            FieldName = mstrFieldName
        End Get
        Set(ByVal Value As String)
            mstrFieldName = Value
        End Set
    End Property

    Public Property WordWrap() As Boolean
        Get
            WordWrap = mblnWordWrap
        End Get
        Set(ByVal Value As Boolean)
            mblnWordWrap = Value
        End Set
    End Property

    Friend Property FieldCaption() As String
        Get
            FieldCaption = mstrFieldCaption
        End Get
        Set(ByVal Value As String)
            mstrFieldCaption = Value
        End Set
    End Property

    ''' <summary>
    ''' Passes the stored caption to ApplicationManager.LoadResStringFromLib. Unlike GroupPrefixText
    ''' and SubTotalPrefixText there is no empty check, so the lookup and the full Parent chain are
    ''' needed even for an empty caption.
    ''' </summary>
    Public ReadOnly Property FieldCaptionText() As String
        Get
            FieldCaptionText = Parent.Parent.Parent.Parent.ApplicationManager.LoadResStringFromLib(FieldCaption)
        End Get
    End Property

    Public Property FieldControl() As Integer
        Get
            FieldControl = mlngFieldControl
        End Get
        Set(ByVal Value As Integer)
            mlngFieldControl = Value
        End Set
    End Property

    Public Property FieldCaptionControl() As Integer
        Get
            FieldCaptionControl = mlngFieldCaptionControl
        End Get
        Set(ByVal Value As Integer)
            mlngFieldCaptionControl = Value
        End Set
    End Property

    Public Property FieldControlAlign() As FieldControlAlignEnum
        Get
            FieldControlAlign = mlngFieldControlAlign
        End Get
        Set(ByVal Value As FieldControlAlignEnum)
            mlngFieldControlAlign = Value
        End Set
    End Property

    Public Property FieldReadOnly() As Boolean
        Get
            FieldReadOnly = mblnFieldReadOnly
        End Get
        Set(ByVal Value As Boolean)
            mblnFieldReadOnly = Value
        End Set
    End Property

    Public Property FieldMask() As String
        Get
            FieldMask = mstrFieldMask
        End Get
        Set(ByVal Value As String)
            mstrFieldMask = Value
        End Set
    End Property

    Public Property FieldDomainType() As LookupFunctionTypeEnum
        Get
            FieldDomainType = mlngFieldDomainType
        End Get
        Set(ByVal Value As LookupFunctionTypeEnum)
            mlngFieldDomainType = Value
        End Set
    End Property

    Friend Property FieldDomainName() As String
        Get
            FieldDomainName = mstrFieldDomainName
        End Get
        Set(ByVal Value As String)
            mstrFieldDomainName = Value
        End Set
    End Property


    ''' <summary>
    ''' When no business object is passed, one is created through ApplicationManager.CreateObjectEx
    ''' from the Name of the layout that owns this field's collection. The list then comes from a
    ''' method named after the field and called by reflection: FieldName "Country" calls
    ''' GetCountryLookupList(callType). Its result must be a DataView, or the cast throws.
    ''' </summary>
    Public ReadOnly Property FieldLookupDomain(Optional ByVal objBO As BusinessBaseDerived = Nothing, Optional ByVal callType As CXLookupCallTypeConstants = CXLookupCallTypeConstants.cxLookupCallType_Undefined) As DataView
        Get
            If objBO Is Nothing Then
                objBO = CType(Me.Parent.Parent.Parent.Parent.ApplicationManager.CreateObjectEx(Me.Parent.Parent.Name), BusinessBaseDerived)
            End If

            ' The target may be public or not, instance or shared. It must take exactly the one
            ' callType argument and must not be overloaded, since GetMethod looks it up by name
            ' alone.
            FieldLookupDomain = CType(VelreLor.UserInterface.Layout.HelpFunctions.CallMethod(objBO, "Get" & FieldName & "LookupList", callType), DataView)
        End Get
    End Property

    Public Property FieldType() As FieldTypeEnum
        Get
            FieldType = mlngFieldType
        End Get
        Set(ByVal Value As FieldTypeEnum)
            mlngFieldType = Value
        End Set
    End Property

    Public Property FieldFormat() As String
        Get
            FieldFormat = mstrFieldFormat
        End Get
        Set(ByVal Value As String)
            mstrFieldFormat = Value
        End Set
    End Property

    Friend Property FormatName() As String
        Get
            FormatName = mstrFormat
        End Get
        Set(ByVal Value As String)
            mstrFormat = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing both when no format name is set and when the name is missing from the
    ''' ancestor's FormatStyles, so callers must handle Nothing. The Contains check keeps the
    ''' collection from being indexed with an unknown name.
    ''' </summary>
    Public ReadOnly Property FormatStyle() As CXFormatStyle
        Get
            Dim col As CXFormatStyles
            If mstrFormat = "" Then
                FormatStyle = Nothing
            Else
                col = Me.Parent.Parent.Parent.Parent.FormatStyles
                If col.Contains(Me.FormatName) Then
                    FormatStyle = col(Me.FormatName)
                Else
                    FormatStyle = Nothing
                End If
            End If
        End Get
    End Property

    Public Property Width() As Integer
        Get
            Width = mlngWidth
        End Get
        Set(ByVal Value As Integer)
            mlngWidth = Value
        End Set
    End Property

    Public Property TagVariant() As Object
        Get
            TagVariant = mvntTagVariant
        End Get
        Set(ByVal Value As Object)
            mvntTagVariant = Value
        End Set
    End Property

    Friend Property GroupPrefix() As String
        Get
            GroupPrefix = mstrGroupPrefix
        End Get
        Set(ByVal Value As String)
            mstrGroupPrefix = Value
        End Set
    End Property

    ''' <summary>
    ''' An empty prefix returns an empty string without touching ApplicationManager, so in that case
    ''' the Parent chain need not be set.
    ''' </summary>
    Public ReadOnly Property GroupPrefixText() As String
        Get
            If GroupPrefix = String.Empty Then
                GroupPrefixText = String.Empty
            Else
                GroupPrefixText = Parent.Parent.Parent.Parent.ApplicationManager.LoadResStringFromLib(GroupPrefix)
            End If
        End Get
    End Property

    Friend Property SubTotalPrefix() As String
        Get
            SubTotalPrefix = mstrSubTotalPrefix
        End Get
        Set(ByVal Value As String)
            mstrSubTotalPrefix = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rule as GroupPrefixText, applied to the subtotal prefix.
    ''' </summary>
    Public ReadOnly Property SubTotalPrefixText() As String
        Get
            If SubTotalPrefix = String.Empty Then
                SubTotalPrefixText = String.Empty
            Else
                SubTotalPrefixText = Parent.Parent.Parent.Parent.ApplicationManager.LoadResStringFromLib(SubTotalPrefix)
            End If
        End Get
    End Property

    Public Property AggregateFunctionType() As AggregateFunctionTypeEnum
        Get
            AggregateFunctionType = mlngAggregateFunctionType
        End Get
        Set(ByVal Value As AggregateFunctionTypeEnum)
            mlngAggregateFunctionType = Value
        End Set
    End Property

    ''' <summary>
    ''' Private, so instances come only from NewField or from deserialization. Width starts at -1
    ''' while every other field keeps its type default. Binary deserialization does not run this
    ''' constructor, so a clone keeps the copied Width.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        mlngWidth = -1
    End Sub

    ''' <summary>
    ''' Compares FieldName ignoring case, so "Amount" equals "AMOUNT". It overloads rather than
    ''' overrides Object.Equals, so code that calls Equals(Object) still compares references.
    ''' Passing Nothing throws.
    ''' </summary>
    Public Overloads Function Equals(ByVal objFld As CXField) As Boolean
        Equals = String.Compare(FieldName, objFld.FieldName, True) = 0
    End Function

    ''' <summary>
    ''' Factory used by CXFields.Add; the field it returns has no Parent yet.
    ''' </summary>
    Friend Shared Function NewField() As CXField
        Dim objLayoutNewElement As New CXField()


        NewField = objLayoutNewElement

    End Function

    ''' <summary>
    ''' Deep copy through HelpFunctions.CloneIt. The result carries its own copy of the Parent
    ''' chain, so it is not attached to this field's collection.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Clone = HelpFunctions.CloneIt(Me)
    End Function

End Class

''' <summary>
''' Ordered collection of CXField built on CollectionBase. Name lookups are linear scans, and
''' neither Add checks for an existing name, so duplicates can be stored and name lookups then see
''' only the first.
''' </summary>
<Serializable()> _
Public Class CXFields
    Inherits CollectionBase
    Implements ICloneable

    ''' <summary>
    ''' Owning layout; a field's Parent.Parent step reaches it, and FieldLookupDomain uses its Name.
    ''' </summary>
    Private mobjParent As CXObjectLay

    Friend Shadows Property Parent() As CXObjectLay
        Get
            Parent = mobjParent
        End Get
        Set(ByVal Value As CXObjectLay)
            mobjParent = Value
        End Set
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal Index As Integer) As CXField
        Get
            'An error here will happen if you request an item
            'with an invalid index.

            'Return the desired member.
            Item = CType(Me.List(Index), CXField)
        End Get
    End Property

    ''' <summary>
    ''' Returns the first field whose FieldName matches under the = operator, whose case rule
    ''' follows the Option Compare setting, unlike CXField.Equals, which always ignores case.
    ''' Returns Nothing when no field matches.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal FieldName As String) As CXField
        Get
            Dim objField As CXField
            For Each objField In List
                If objField.FieldName = FieldName Then
                    Item = objField
                    Exit Property
                End If
            Next

            Item = Nothing
        End Get
    End Property

    ''' <summary>
    ''' Creates a field, links it to this collection and appends it. The link is set first so the
    ''' field's text and lookup properties can reach the ancestors right away.
    ''' </summary>
    Friend Overloads Function Add() As CXField
        'Create an instance of this type of member.
        Dim objLayoutNewElement As CXField
        objLayoutNewElement = CXField.NewField()
        objLayoutNewElement.Parent = Me
        'Call the normal Add method of the CollectionBase
        'object, which Adds the object to the
        'internal List.
        List.Add(objLayoutNewElement)

        'Return a reference to the new member.
        Add = objLayoutNewElement
    End Function

    ''' <summary>
    ''' No copy is made here. The given instance itself is reparented to this collection and stored,
    ''' so if another collection still holds it, both share one object whose Parent now points here.
    ''' </summary>
    Friend Overloads Function Add(ByVal CopyFrom As CXField) As CXField
        'Call the normal Add method of the CollectionBase
        'object, which Adds the object to the
        'internal List.
        CopyFrom.Parent = Me
        List.Add(CopyFrom)

        'Return a reference to the new member.
        Add = CopyFrom
    End Function

    ''' <summary>
    ''' Matches through CXField.Equals, so the test is by name with case ignored, not by reference.
    ''' A Nothing argument throws once the list is non-empty.
    ''' </summary>
    Public Overloads Function Contains(ByVal objFld As CXField) As Boolean
        Dim objField As CXField
        For Each objField In Me.List
            If objField.Equals(objFld) Then
                Contains = True
                Exit Function
            End If
        Next
        Contains = False
    End Function

    ''' <summary>
    ''' Uses the same name test as Item(String), so it can disagree with Contains(CXField) on names
    ''' that differ only in case.
    ''' </summary>
    Public Overloads Function Contains(ByVal FieldName As String) As Boolean
        Dim objField As CXField
        For Each objField In Me.List
            If objField.FieldName = FieldName Then
                Contains = True
                Exit Function
            End If
        Next
        Contains = False
    End Function

    ''' <summary>
    ''' Private so that collections are created only through NewFields, which sets the owner.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Factory that ensures no collection exists without its owning layout.
    ''' </summary>
    Friend Shared Function NewFields(ByVal objLay As CXObjectLay) As CXFields
        NewFields = New CXFields
        NewFields.Parent = objLay
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Clone = HelpFunctions.CloneIt(Me)
    End Function


End Class

''' <summary>
''' Shared helpers for deep copying and for calling methods by name through reflection.
''' </summary>
Friend Class HelpFunctions

    ''' <summary>
    ''' Serializes the object into a memory stream and reads it back, which yields a deep copy of
    ''' everything reachable from it. Any non-serializable object in that graph makes Serialize
    ''' throw a SerializationException.
    ''' </summary>
    Public Shared Function CloneIt(ByVal obj As Object) As Object
        Dim fs As New System.IO.MemoryStream
        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim result As Object

        formatter.Serialize(fs, obj)
        ' Rewinds to the start. Without this, Deserialize would begin reading at the end of the
        ' bytes just written and fail.
        fs.Position = 0
        result = formatter.Deserialize(fs)
        Return result
    End Function

    Public Shared Function GetMethod(ByVal ObjectType As System.Type, ByVal method As String) As System.Reflection.MethodInfo

        ' The flags find public and non-public, instance and shared methods; FlattenHierarchy adds
        ' only the public and protected shared methods of base classes. Returns Nothing when no
        ' method has that name and throws AmbiguousMatchException when several overloads share it.
        GetMethod = ObjectType.GetMethod(method, Reflection.BindingFlags.FlattenHierarchy Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static)
    End Function

    ''' <summary>
    ''' A failure inside the target arrives wrapped in TargetInvocationException, and the catch
    ''' rethrows the innermost exception so callers see the original error type. If no method was
    ''' found, Invoke on Nothing throws a NullReferenceException inside the Try, and that is
    ''' rethrown unchanged.
    ''' </summary>
    Public Shared Function CallMethod(ByVal obj As Object, ByVal method As String, ByVal ParamArray params() As Object) As Object
        Dim objMethod As Reflection.MethodInfo
        objMethod = GetMethod(obj.GetType, method)
        Try
            Return objMethod.Invoke(obj, params)
        Catch ex As Exception
            Throw ex.GetBaseException
        End Try

    End Function

End Class

''' <summary>
''' Name-to-string list built on NameObjectCollectionBase, whose default constructor compares names
''' ignoring case. BaseAdd accepts repeated names, and a lookup by name returns the first value
''' stored under it.
''' </summary>
<Serializable()> _
Public Class NameValueList
    Inherits Specialized.NameObjectCollectionBase
    Implements ICloneable

    Public Sub New()
        MyBase.New()
    End Sub

    Default Public Shadows ReadOnly Property Item(ByVal Index As Integer) As String
        Get
            Return CType(BaseGet(Index), String)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing for an unknown name instead of throwing.
    ''' </summary>
    Default Public Shadows ReadOnly Property Item(ByVal Name As String) As String
        Get
            Return CType(BaseGet(Name), String)
        End Get
    End Property

    Public Sub Add(ByVal Name As String, ByVal Value As String)
        BaseAdd(Name, Value)
    End Sub

    ''' <summary>
    ''' Reverse lookup that walks the names in insertion order and returns the first one whose value
    ''' equals Item; it throws ApplicationException when no value matches. Each value is read back
    ''' by name, so a later entry that repeats an earlier name is never matched by its own value.
    ''' </summary>
    Public ReadOnly Property Key(ByVal Item As String) As String
        Get
            Dim strName As String
            For Each strName In Me
                If Me.Item(strName) = Item Then
                    Key = strName
                    Exit Property
                End If
            Next
            ' if this line is executed we failed to find a match. Raise an ApplicationException.
            Throw New ApplicationException("No matching item in collection")
        End Get
    End Property

    ''' <summary>
    ''' Deep copy through CloneIt.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Clone = HelpFunctions.CloneIt(Me)
    End Function

End Class
