Option Strict On
Option explicit On

<Serializable()> Public Class CXField
  Implements ICloneable

  ''Parent
  Private mobjParent As CXFields

  ''' <summary>
  ''' Set by CXFields.Add. The layout-wide lookups below climb four Parent levels from here to
  ''' reach ApplicationManager, FormatStyles and CXConditions, so they throw
  ''' NullReferenceException on a field that is not attached through the whole chain.
  ''' </summary>
  Friend Property Parent() As CXFields
    Get
      Return mobjParent
    End Get
    Set(ByVal Value As CXFields)
      mobjParent = Value
    End Set
  End Property

  Private mintPromptFormSearchFieldWidth As Integer

  Public Property PromptFormSearchFieldWidth() As Integer
    Get
      PromptFormSearchFieldWidth = mintPromptFormSearchFieldWidth
    End Get
    Set(ByVal Value As Integer)
      mintPromptFormSearchFieldWidth = Value
    End Set
  End Property

  ''' <summary>
  ''' The CS* properties are plain stored integers with no range checks.
  ''' </summary>
  Dim mlngCSRowSpan As Integer
  Public Property CSRowSpan() As Integer
    Get
      Return mlngCSRowSpan
    End Get
    Set(ByVal Value As Integer)
      mlngCSRowSpan = Value
    End Set
  End Property

  Dim mlngCSColSpan As Integer
  Public Property CSColSpan() As Integer
    Get
      Return mlngCSColSpan
    End Get
    Set(ByVal Value As Integer)
      mlngCSColSpan = Value
    End Set
  End Property

  Dim mlngCSColumnSetRow As Integer
  Public Property CSColumnSetRow() As Integer
    Get
      Return mlngCSColumnSetRow
    End Get
    Set(ByVal Value As Integer)
      mlngCSColumnSetRow = Value
    End Set
  End Property

  Dim mlngCSColumnSetColumn As Integer
  Public Property CSColumnSetColumn() As Integer
    Get
      Return mlngCSColumnSetColumn
    End Get
    Set(ByVal Value As Integer)
      mlngCSColumnSetColumn = Value
    End Set
  End Property

  Dim mlngCSUseColumnSet As Integer
  Public Property CSUseColumnSet() As Integer
    Get
      Return mlngCSUseColumnSet
    End Get
    Set(ByVal Value As Integer)
      mlngCSUseColumnSet = Value
    End Set
  End Property

  Dim mstrDBNameIncludeTableName As String
  Public Property DBNameIncludeTableName() As String
    Get
      Return mstrDBNameIncludeTableName
    End Get
    Set(ByVal Value As String)
      mstrDBNameIncludeTableName = Value
    End Set
  End Property

  ''' <summary>
  ''' These four values are stored independently of Width and PromptFormSearchFieldWidth; setting
  ''' one never adjusts the others.
  ''' </summary>
  Dim mlngSearchFieldLeft As Integer
  Public Property SearchFieldLeft() As Integer
    Get
      Return mlngSearchFieldLeft
    End Get
    Set(ByVal Value As Integer)
      mlngSearchFieldLeft = Value
    End Set
  End Property

  Dim mlngSearchFieldTop As Integer
  Public Property SearchFieldTop() As Integer
    Get
      Return mlngSearchFieldTop
    End Get
    Set(ByVal Value As Integer)
      mlngSearchFieldTop = Value
    End Set
  End Property

  Dim mlngSearchFieldWidth As Integer
  Public Property SearchFieldWidth() As Integer
    Get
      Return mlngSearchFieldWidth
    End Get
    Set(ByVal Value As Integer)
      mlngSearchFieldWidth = Value
    End Set
  End Property

  Dim mlngSearchFieldHeight As Integer
  Public Property SearchFieldHeight() As Integer
    Get
      Return mlngSearchFieldHeight
    End Get
    Set(ByVal Value As Integer)
      mlngSearchFieldHeight = Value
    End Set
  End Property

  Dim mlngDefaultSearchOperator As Integer
  Public Property DefaultSearchOperator() As Integer
    Get
      Return mlngDefaultSearchOperator
    End Get
    Set(ByVal Value As Integer)
      mlngDefaultSearchOperator = Value
    End Set
  End Property


  'New Fields For prompt form
  Dim mblnShowSearchOperator As Boolean
  Public Property ShowSearchOperator() As Boolean
    Get
      Return mblnShowSearchOperator
    End Get
    Set(ByVal Value As Boolean)
      mblnShowSearchOperator = Value
    End Set
  End Property

  Dim mblnShowBetweenAnd As Boolean
  Public Property ShowBetweenAnd() As Boolean
    Get
      Return mblnShowBetweenAnd
    End Get
    Set(ByVal Value As Boolean)
      mblnShowBetweenAnd = Value
    End Set
  End Property

  Dim mblnNotSearchable As Boolean
  Public Property NotSearchable() As Boolean
    Get
      Return mblnNotSearchable
    End Get
    Set(ByVal Value As Boolean)
      mblnNotSearchable = Value
    End Set
  End Property

  Private mstrDataType As String
  Public Property DataType() As String
    Get
      Return mstrDataType
    End Get
    Set(ByVal Value As String)
      mstrDataType = Value
    End Set
  End Property

  Dim mstrTabPage As String
  Public Property TabPage() As String
    Get
      Return mstrTabPage
    End Get
    Set(ByVal Value As String)
      mstrTabPage = Value
    End Set
  End Property

  Dim mstrFrame As String
  Public Property Frame() As String
    Get
      Return mstrFrame
    End Get
    Set(ByVal Value As String)
      mstrFrame = Value
    End Set
  End Property

  ''' <summary>
  ''' Typed as FieldControlCategoryEnum, while Category next to it is a free string; the two are
  ''' stored independently.
  ''' </summary>
  Dim mintFieldControlCategory As FieldControlCategoryEnum
  Public Property FieldControlCategory() As FieldControlCategoryEnum
    Get
      Return mintFieldControlCategory
    End Get
    Set(ByVal Value As FieldControlCategoryEnum)
      mintFieldControlCategory = Value
    End Set
  End Property

  Private mstrCategory As String
  Public Property Category() As String
    Get
      Return mstrCategory
    End Get
    Set(ByVal Value As String)
      mstrCategory = Value
    End Set
  End Property

  'New fields for combo
  Dim mstrBoundObjectName As String
  Public Property BoundObjectName() As String
    Get
      Return mstrBoundObjectName
    End Get
    Set(ByVal Value As String)
      mstrBoundObjectName = Value
    End Set
  End Property

  Dim mstrBoundObjectSearchFieldName As String
  Public Property BoundObjectSearchFieldName() As String
    Get
      Return mstrBoundObjectSearchFieldName
    End Get
    Set(ByVal Value As String)
      mstrBoundObjectSearchFieldName = Value
    End Set
  End Property

  Dim mstrBoundObjectFieldName As String
  Public Property BoundObjectFieldName() As String
    Get
      Return mstrBoundObjectFieldName
    End Get
    Set(ByVal Value As String)
      mstrBoundObjectFieldName = Value
    End Set
  End Property

  Dim mstrBoundObjectDisplayName As String
  Public Property BoundObjectDisplayName() As String
    Get
      Return mstrBoundObjectDisplayName
    End Get
    Set(ByVal Value As String)
      mstrBoundObjectDisplayName = Value
    End Set
  End Property


  ''' <summary>
  ''' Holds the names of the format conditions that apply to this field; it starts as an empty
  ''' list, so FormatConditions can enumerate it unless the Friend setter assigns Nothing.
  ''' </summary>
  Private mobjfmtConditions As New NameValueList

  Friend Property fmtConditions() As NameValueList
    Get
      fmtConditions = mobjfmtConditions
    End Get
    Set(ByVal Value As NameValueList)
      mobjfmtConditions = Value
    End Set
  End Property

  ''' <summary>
  ''' Builds a new CXConditions on every call, so changes to the returned collection are not kept.
  ''' Each name in fmtConditions is looked up in the layout-wide CXConditions, and a name listed
  ''' twice is added once because Contains is checked first.
  ''' </summary>
  Public ReadOnly Property FormatConditions() As CXConditions
    Get
      Dim objConds As CXConditions = CXConditions.NewConditions(Parent.Parent.Parent.Parent)
      Dim strName As String
      For Each strName In fmtConditions
        If Not objConds.Contains(strName) Then
          objConds.Add(Parent.Parent.Parent.Parent.CXConditions(strName))
        End If
      Next
      Return objConds
    End Get
  End Property

  Dim mstrDBName As String

  Public Property dbName() As String
    Get
      Return mstrDBName
    End Get
    Set(ByVal dbNameValue As String)
      mstrDBName = dbNameValue
    End Set
  End Property

  Private mstrFieldName As String
  Public Property FieldName() As String
    Get
      Return mstrFieldName
    End Get
    Set(ByVal FieldNameValue As String)
      mstrFieldName = FieldNameValue
    End Set
  End Property

  Private mblnWordWrap As Boolean
  Public Property WordWrap() As Boolean
    Get
      Return mblnWordWrap
    End Get
    Set(ByVal Value As Boolean)
      mblnWordWrap = Value
    End Set
  End Property

  Private mstrFieldCaption As String
  ''' <summary>
  ''' The setter is Friend: FieldCaption stores a resource key, and callers outside the assembly
  ''' see only the resolved text through FieldCaptionText.
  ''' </summary>
  Friend Property FieldCaption() As String
    Get
      Return mstrFieldCaption
    End Get
    Set(ByVal Value As String)
      mstrFieldCaption = Value
    End Set
  End Property

  ''' <summary>
  ''' Resolves on every read with no caching; unlike GroupPrefixText it does not skip the lookup
  ''' when no key is set.
  ''' </summary>
  Public ReadOnly Property FieldCaptionText() As String
    Get
      Return Me.Parent.Parent.Parent.Parent.ApplicationManager.LoadResStringFromLib(FieldCaption)
    End Get
  End Property

  Private mlngFieldControl As Integer
  Public Property FieldControl() As Integer
    Get
      FieldControl = mlngFieldControl
    End Get
    Set(ByVal Value As Integer)
      mlngFieldControl = Value
    End Set
  End Property

  Private mlngFieldCaptionControl As Integer
  Public Property FieldCaptionControl() As Integer
    Get
      FieldCaptionControl = mlngFieldCaptionControl
    End Get
    Set(ByVal Value As Integer)
      mlngFieldCaptionControl = Value
    End Set
  End Property

  Private mlngFieldControlAlign As FieldControlAlignEnum
  Public Property FieldControlAlign() As FieldControlAlignEnum
    Get
      FieldControlAlign = mlngFieldControlAlign
    End Get
    Set(ByVal Value As FieldControlAlignEnum)
      mlngFieldControlAlign = Value
    End Set
  End Property

  Private mblnFieldReadOnly As Boolean
  Public Property FieldReadOnly() As Boolean
    Get
      FieldReadOnly = mblnFieldReadOnly
    End Get
    Set(ByVal Value As Boolean)
      mblnFieldReadOnly = Value
    End Set
  End Property

  Private mstrFieldMask As String
  Public Property FieldMask() As String
    Get
      FieldMask = mstrFieldMask
    End Get
    Set(ByVal Value As String)
      mstrFieldMask = Value
    End Set
  End Property

  ''' <summary>
  ''' FieldDomainType and FieldDomainName are only stored; FieldLookupDomain consults neither and
  ''' chooses its method from FieldName alone.
  ''' </summary>
  Private mlngFieldDomainType As LookupFunctionTypeEnum

  Public Property FieldDomainType() As LookupFunctionTypeEnum
    Get
      FieldDomainType = mlngFieldDomainType
    End Get
    Set(ByVal Value As LookupFunctionTypeEnum)
      mlngFieldDomainType = Value
    End Set
  End Property

  Private mstrFieldDomainName As String
  Friend Property FieldDomainName() As String
    Get
      FieldDomainName = mstrFieldDomainName
    End Get
    Set(ByVal Value As String)
      mstrFieldDomainName = Value
    End Set
  End Property

  ''' <summary>
  ''' Finds and calls a lookup method by naming convention: for FieldName "Country" it looks for
  ''' GetCountryLookupList as a public or non-public instance method on objBO, passes callType
  ''' converted to that method's first parameter type, and returns the result as a DataView.
  ''' </summary>
  Public ReadOnly Property FieldLookupDomain(Optional ByVal objBO As Object = Nothing, Optional ByVal callType As Integer = 0) As DataView
    Get
      ' Without a supplied object, one is created from the name of Parent.Parent through
      ' CreateObjectEx; because objBO is ByVal, the caller's variable is not changed.
      If objBO Is Nothing Then
        objBO = Parent.Parent.Parent.Parent.ApplicationManager.CreateObjectEx(Parent.Parent.Name)
      End If
      Dim paramsArray(0) As Object 'should always contain the call type
      Dim strGetListName As String = "Get" & FieldName & "LookupList"
      ' If no method has that name, GetMethod returns Nothing and the next line throws
      ' NullReferenceException; if several overloads share the name, GetMethod throws
      ' AmbiguousMatchException. Neither happens inside the Try below.
      Dim objMethodInfo As System.Reflection.MethodInfo = objBO.GetType().GetMethod(strGetListName, Reflection.BindingFlags.FlattenHierarchy Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
      ' The method must have at least one parameter, and that first parameter must be an enum
      ' type, or the indexing or Enum.Parse throws.
      Dim objParameterInfo As System.Reflection.ParameterInfo = objMethodInfo.GetParameters()(0)
      ' Enum.Parse accepts the numeric string, so callType 2 becomes the member whose value is
      ' 2, or an undefined value of that enum if no member has it.
      paramsArray(0) = [Enum].Parse(objParameterInfo.ParameterType, callType.ToString)
      Dim objRes As Object
      ' Only the invoke is wrapped: an error thrown inside the lookup method, or a parameter
      ' count other than one, surfaces as this exception, carrying the method name and the
      ' original as inner exception.
      Try
        objRes = objMethodInfo.Invoke(objBO, paramsArray)
      Catch ex As Exception
        Throw New Exception("Error occurred when running lookup """ & strGetListName & """.", ex)
      End Try
      ' A result that is not a DataView throws InvalidCastException; a Nothing result is
      ' returned as Nothing.
      Return CType(objRes, DataView)
    End Get
  End Property

  Private mlngFieldType As FieldTypeEnum
  Public Property FieldType() As FieldTypeEnum
    Get
      FieldType = mlngFieldType
    End Get
    Set(ByVal Value As FieldTypeEnum)
      mlngFieldType = Value
    End Set
  End Property

  Private mstrFieldFormat As String
  Public Property FieldFormat() As String
    Get
      FieldFormat = mstrFieldFormat
    End Get
    Set(ByVal Value As String)
      mstrFieldFormat = Value
    End Set
  End Property

  Private mstrFormat As String
  Friend Property FormatName() As String
    Get
      Return mstrFormat
    End Get
    Set(ByVal Value As String)
      mstrFormat = Value
    End Set
  End Property

  ''' <summary>
  ''' An explicitly assigned style object; when set, it takes priority over FormatName in
  ''' FormatStyle.
  ''' </summary>
  Private mobjFormatStyle As CXFormatStyle

  Friend Property FormatStyleInternal() As CXFormatStyle
    Get
      Return mobjFormatStyle
    End Get
    Set(ByVal Value As CXFormatStyle)
      mobjFormatStyle = Value
    End Set
  End Property

  ''' <summary>
  ''' Resolution order: the assigned FormatStyleInternal, then a lookup of FormatName in the
  ''' layout-wide FormatStyles, else Nothing. An unset name returns before the parent chain is
  ''' touched, so an unattached field without a format name still works.
  ''' </summary>
  Public ReadOnly Property FormatStyle() As CXFormatStyle
    Get
      If Not FormatStyleInternal Is Nothing Then
        Return FormatStyleInternal
      ElseIf mstrFormat = "" Then
        Return Nothing
      Else
        Dim objStyles As CXFormatStyles = Parent.Parent.Parent.Parent.FormatStyles
        ' Contains and the indexer each scan the collection, so a found style costs two passes;
        ' both match names by =.
        If objStyles.Contains(FormatName) Then
          Return objStyles(FormatName)
        Else
          Return Nothing
        End If
      End If
    End Get
  End Property

  ''' <summary>
  ''' Starts at -1 rather than the Integer default of 0, so an untouched Width can be told apart
  ''' from an explicit 0.
  ''' </summary>
  Private mlngWidth As Integer = -1
  Public Property Width() As Integer
    Get
      Width = mlngWidth
    End Get
    Set(ByVal Value As Integer)
      mlngWidth = Value
    End Set
  End Property

  Private mvntTagVariant As Object
  Public Property TagVariant() As Object
    Get
      TagVariant = mvntTagVariant
    End Get
    Set(ByVal Value As Object)
      mvntTagVariant = Value
    End Set
  End Property

  Private mstrGroupPrefix As String
  Friend Property GroupPrefix() As String
    Get
      GroupPrefix = mstrGroupPrefix
    End Get
    Set(ByVal Value As String)
      mstrGroupPrefix = Value
    End Set
  End Property

  Public ReadOnly Property GroupPrefixText() As String
    Get
      ' An unset prefix (Nothing compares equal to String.Empty under VB's = operator) returns
      ' String.Empty without touching the parent chain or the resource loader; only a set prefix
      ' needs the field to be attached.
      If GroupPrefix = String.Empty Then
        Return String.Empty
      Else
        Return Me.Parent.Parent.Parent.Parent.ApplicationManager.LoadResStringFromLib(GroupPrefix)
      End If
    End Get
  End Property

  Private mstrSubTotalPrefix As String
  Friend Property SubTotalPrefix() As String
    Get
      SubTotalPrefix = mstrSubTotalPrefix
    End Get
    Set(ByVal Value As String)
      mstrSubTotalPrefix = Value
    End Set
  End Property

  ''' <summary>
  ''' Same rule as GroupPrefixText, applied to SubTotalPrefix.
  ''' </summary>
  Public ReadOnly Property SubTotalPrefixText() As String
    Get
      If SubTotalPrefix = String.Empty Then
        Return String.Empty
      Else
        Return Me.Parent.Parent.Parent.Parent.ApplicationManager.LoadResStringFromLib(SubTotalPrefix)
      End If
    End Get
  End Property

  Private mlngAggregateFunctionType As AggregateFunctionTypeEnum
  Public Property AggregateFunctionType() As AggregateFunctionTypeEnum
    Get
      AggregateFunctionType = mlngAggregateFunctionType
    End Get
    Set(ByVal Value As AggregateFunctionTypeEnum)
      mlngAggregateFunctionType = Value
    End Set
  End Property

  Dim mintFieldMaxLen As Integer
  Public Property FieldMaxLen() As Integer
    Get
      Return mintFieldMaxLen
    End Get
    Set(ByVal Value As Integer)
      mintFieldMaxLen = Value
    End Set
  End Property

  Dim mblnAllowNull As Boolean
  Public Property AllowNull() As Boolean
    Get
      Return mblnAllowNull
    End Get
    Set(ByVal Value As Boolean)
      mblnAllowNull = Value
    End Set
  End Property

  ''' <summary>
  ''' The Byte type limits the stored digit count to 0 through 255.
  ''' </summary>
  Dim mbytDecimalDigits As Byte
  Public Property DecimalDigits() As Byte
    Get
      Return mbytDecimalDigits
    End Get
    Set(ByVal Value As Byte)
      mbytDecimalDigits = Value
    End Set
  End Property

  ''' <summary>
  ''' Holds the column widths as one string separated by |, for example "100|80|x"; both
  ''' properties below split it on every read and throw NullReferenceException if it was never
  ''' set.
  ''' </summary>
  Dim mstrComboDropdownColumnWidth As String

  Friend Property ComboDropdownColumnWidth As String
    Get
      Return mstrComboDropdownColumnWidth
    End Get
    Set(ByVal Value As String)
      mstrComboDropdownColumnWidth = Value
    End Set
  End Property

  ''' <summary>
  ''' This is the class's default property, so fld(i) returns the width of column i: with
  ''' "100|80|x", index 0 gives 100, index 2 gives -1 because "x" does not parse, and index 5
  ''' gives -1 because the out-of-range index throws inside the Try.
  ''' </summary>
  Default Public ReadOnly Property ComboDropdownColumnWidthByIndex(ByVal colIndex As Integer) As Integer
    Get
      Dim strWidthes As String() = ComboDropdownColumnWidth.Split(New Char() {"|"c})
      Try
        Return Integer.Parse(strWidthes(colIndex))
      Catch
        Return -1
      End Try
    End Get
  End Property

  ''' <summary>
  ''' Sums the parsable entries and silently skips the rest, so "100|80|x" gives 180 and a string
  ''' with no numbers gives 0.
  ''' </summary>
  Public ReadOnly Property ComboDropdowWidth() As Integer
    Get
      Dim intWidth As Integer = 0
      Dim strWidthes As String() = ComboDropdownColumnWidth.Split(New Char() {"|"c})
      For Each strWidth As String In strWidthes
        Try
          intWidth += Integer.Parse(strWidth)
        Catch
        End Try
      Next
      Return intWidth
    End Get
  End Property

  ''' <summary>
  ''' Private, so fields are created only through NewField.
  ''' </summary>
  Private Sub New()

  End Sub

  ''' <summary>
  ''' Compares FieldName ignoring case, and objFld must not be Nothing. As an Overloads it leaves
  ''' Object.Equals and GetHashCode on reference identity.
  ''' </summary>
  Public Overloads Function Equals(ByVal objFld As CXField) As Boolean
    Return (String.Compare(FieldName, objFld.FieldName, True) = 0)
  End Function

  ''' <summary>
  ''' Returns a field with no Parent; CXFields.Add sets it, and every property that climbs the
  ''' parent chain needs that done first.
  ''' </summary>
  Friend Shared Function NewField() As CXField
    Dim newFld As New CXField
    Return newFld

  End Function

  ''' <summary>
  ''' Returns Object as ICloneable requires, so callers cast the result back to CXField.
  ''' </summary>
  Public Function Clone() As Object Implements System.ICloneable.Clone
    Clone = CloneIt(Me)
  End Function
End Class
