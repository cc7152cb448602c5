Imports System.Drawing
Imports System.Xml
''' <summary>
''' The CXLayoutFile is the root object for the layout.
''' </summary>
<Serializable()> Public Class CXLayoutFile
	Implements ICloneable
	''' <summary>
	''' Holds the raw ProgramIcon attribute from the root element; it is not an icon itself, but the
	''' key that ApplicationIcon passes to ApplicationManager.LoadResIcon.
	''' </summary>
	Private mstrProgramIcon As String
	Private mstrProgramTitle As String
	Private mblnShowQuickLaunch As Boolean
	Private mobjCXFormatStyles As CXFormatStyles
	Private mobjCXTButtons As CXTButtons
	Private mobjCXConditions As CXConditions
	Private mobjCXObjectLays As CXObjectLays
	Private mobjCXSWItems As CXSWItems
	Private mstrReadOnlyText As String
	Private mobjDefaultFont As Font
	''' <summary>
	''' Set only after LoadLayout finishes, by NewLayoutFile, and left Nothing when no manager is
	''' passed; ApplicationIcon and ApplicationTitle dereference it.
	''' </summary>
	Private mobjApplicationManager As IApplicationManager

	Public Property ApplicationManager() As IApplicationManager
		Get
			Return mobjApplicationManager
		End Get
		Set(ByVal value As IApplicationManager)
			mobjApplicationManager = value
		End Set
	End Property

	Public Property ShowQuickLaunch() As Boolean
		Get
			Return mblnShowQuickLaunch
		End Get
		Set(ByVal value As Boolean)
			mblnShowQuickLaunch = value
		End Set
	End Property

	Public Property DefaultFont() As Font
		Get
			Return mobjDefaultFont
		End Get
		Set(ByVal value As Font)
			mobjDefaultFont = value
		End Set
	End Property

	Public Property ReadOnlyText() As String
		Get
			Return mstrReadOnlyText
		End Get
		Set(ByVal Value As String)
			mstrReadOnlyText = Value
		End Set
	End Property

	Public Property CXConditions() As CXConditions
		Get
			Return mobjCXConditions
		End Get
		Set(ByVal Value As CXConditions)
			mobjCXConditions = Value
		End Set
	End Property

	Public Property CXSWItems() As CXSWItems
		Get
			Return mobjCXSWItems
		End Get
		Set(ByVal Value As CXSWItems)
			mobjCXSWItems = Value
		End Set
	End Property

	Public Property CXObjectLays() As CXObjectLays
		Get
			Return mobjCXObjectLays
		End Get
		Set(ByVal Value As CXObjectLays)
			mobjCXObjectLays = Value
		End Set
	End Property

	Friend Property ProgramIcon() As String
		Get
			Return mstrProgramIcon
		End Get
		Set(ByVal Value As String)
			mstrProgramIcon = Value
		End Set
	End Property

	''' <summary>
	''' Resolved on every read rather than cached, so it needs ApplicationManager to be set; with
	''' Nothing the getter throws NullReferenceException.
	''' </summary>
	Public ReadOnly Property ApplicationIcon() As Icon
		Get
			Return ApplicationManager.LoadResIcon(ProgramIcon)
		End Get
	End Property

	Friend Property ProgramTitle() As String
		Get
			Return mstrProgramTitle
		End Get
		Set(ByVal Value As String)
			mstrProgramTitle = Value
		End Set
	End Property

	''' <summary>
	''' Like ApplicationIcon, this looks up the stored ProgramTitle key through ApplicationManager
	''' on each read and needs the manager to be non-Nothing.
	''' </summary>
	Public ReadOnly Property ApplicationTitle() As String
		Get
			Return ApplicationManager.LoadResString(ProgramTitle)
		End Get
	End Property

	Public Property FormatStyles() As CXFormatStyles
		Get
			Return mobjCXFormatStyles
		End Get
		Set(ByVal Value As CXFormatStyles)
			mobjCXFormatStyles = Value
		End Set
	End Property

	Public Property TButtons() As CXTButtons
		Get
			Return mobjCXTButtons
		End Get
		Set(ByVal Value As CXTButtons)
			mobjCXTButtons = Value
		End Set
	End Property

	''' <summary>
	''' Fills the collections made in the constructor from one XML file, in this order: root
	''' attributes, conditions, format styles, toolbar buttons, switchboard items, then object
	''' layouts. Every entry is appended with Add and nothing is cleared first, so loading a second
	''' file into the same instance adds to what is already there.
	''' </summary>
	Public Sub LoadLayout(ByVal strFileName As String)
		Dim appNode As XmlElement
		Dim xmlEl As XmlElement
		Dim oDoc As New XmlDocument()
		Dim objCXObjectLay As CXObjectLay

		Dim xmlEl2 As XmlElement

		Dim contextPath As String

		' With no resolver, DTDs or external entities that the file refers to are not fetched
		' while loading.
		oDoc.XmlResolver = Nothing
		oDoc.Load(strFileName)
		'get the root element
		xmlEl2 = oDoc.DocumentElement
		' The root element's name becomes the first step of every later XPath query, such as
		' "//Root/CXConditions", so the section elements must be direct children of the root.
		contextPath = xmlEl2.Name
		'get attributes of the program
		ProgramIcon = xmlEl2.GetAttribute("ProgramIcon")
		ProgramTitle = xmlEl2.GetAttribute("ProgramTitle")
		' CBool on the attribute text accepts "True" or "False", in any case, or a number; a
		' missing attribute gives an empty string, which makes CBool throw, so these root
		' attributes are required.
		ShowQuickLaunch = CBool(xmlEl2.GetAttribute("ShowQuickLaunch"))
		If CBool(xmlEl2.GetAttribute("FontIsSet")) = True Then
			' The size is taken as points just as written, so FontSize="9" gives 9pt; format-style
			' fonts in TranslateFont instead store ten-thousandths of a point.
			DefaultFont = New Font(xmlEl2.GetAttribute("FontName"), CSng(xmlEl2.GetAttribute("FontSize")), FontStyle.Regular, GraphicsUnit.Point, CByte(0))
		End If
		' Get the conditions
		xmlEl2 = Nothing
		' If the section is missing, SelectSingleNode returns Nothing and the For Each below
		' throws a NullReferenceException; only the switchboard section further down is guarded.
		xmlEl = CType(oDoc.SelectSingleNode("//" + contextPath + "/CXConditions"), XmlElement)
		' The loop variable is typed XmlElement, so every child must be an element; an XML comment
		' inside the section would fail the cast.
		For Each appNode In CType(xmlEl, XmlNode).ChildNodes
			Dim objCondition As CXCondition
			objCondition = CXConditions.Add()
			objCondition.FormatName = appNode.GetAttribute("Format")
			' The element's own tag name, not an attribute, is the condition's name.
			objCondition.Name = appNode.Name
			objCondition.Value1 = appNode.GetAttribute("Value1")
			' The operator is stored as an integer and cast to coConditionOperatorEnum with no
			' range check, so an unknown number passes through as an undefined enum value.
			objCondition.Operator = CType(CType(appNode.GetAttribute("Operator"), Integer), coConditionOperatorEnum)
			objCondition.Value2 = appNode.GetAttribute("Value2")
			objCondition = Nothing
		Next

		' get the format styles of the program
		xmlEl = CType(oDoc.SelectSingleNode("//" + contextPath + "/CXFormatStyles"), XmlElement)
		'this is the beginning of all the format styles
		Dim objFormatStyle As CXFormatStyle
		For Each appNode In CType(xmlEl, XmlNode).ChildNodes
			objFormatStyle = FormatStyles.Add()
			objFormatStyle.Name = appNode.Name
			' Colours are stored as OLE integers laid out as 0x00BBGGRR, so BackColor="255" gives
			' pure red and "16711680" gives pure blue.
			objFormatStyle.BackColor = System.Drawing.ColorTranslator.FromOle(CType(appNode.GetAttribute("BackColor"), Integer))
			objFormatStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(CType(appNode.GetAttribute("ForeColor"), Integer))
			' TranslateFont returns Nothing when the style's FontIsSet is false, so a style's Font
			' may be Nothing.
			objFormatStyle.Font = TranslateFont(appNode)
			objFormatStyle.Alignment = CType(CType(appNode.GetAttribute("Alignment"), Integer), FieldControlAlignEnum)
			objFormatStyle.BackgroundPicture = appNode.GetAttribute("BackgroundPicture")
			objFormatStyle.BMPIcon = appNode.GetAttribute("BMPIcon")
			objFormatStyle.Icon = appNode.GetAttribute("Icon")
			objFormatStyle.BigBMPIcon = appNode.GetAttribute("BigBMPIcon")
			objFormatStyle.BigIcon = appNode.GetAttribute("BigIcon")
			objFormatStyle = Nothing
		Next

		'Get all the toolstrip buttons
		xmlEl = CType(oDoc.SelectSingleNode("//" + contextPath + "/TButtons"), XmlElement)
		' The TButtons element holds both the shared image-size settings, as attributes, and the
		' buttons, as its child elements.
		With xmlEl
			TButtons.LargeButtonImage = CBool(.GetAttribute("LargeButtonImage"))
			TButtons.LargeButtonImageSize = CType(CType(.GetAttribute("LargeButtonImageSize"), Integer), ToolbarImageSizeConstants)
			TButtons.SmallButtonImageSize = CType(CType(.GetAttribute("SmallButtonImageSize"), Integer), ToolbarImageSizeConstants)
		End With

		Dim objcxTButton As CXTButton
		For Each appNode In CType(xmlEl, XmlNode).ChildNodes
			objcxTButton = TButtons.Add()
			objcxTButton.Description = appNode.GetAttribute("Description")
			objcxTButton.Caption = appNode.GetAttribute("Caption")
			objcxTButton.ToolTip = appNode.GetAttribute("ToolTip")
			' Each button's key is its element tag name, which is also the path step used below to
			' find its EnabledObjects and VisibleObjects children.
			objcxTButton.Key = appNode.Name
			objcxTButton.MainMenu = CType(appNode.GetAttribute("MainMenu"), Boolean)
			objcxTButton.BMPIcon = appNode.GetAttribute("BMPIcon")
			objcxTButton.Icon = appNode.GetAttribute("Icon")
			objcxTButton.LargeBMPIcon = appNode.GetAttribute("LargeBMPIcon")
			objcxTButton.LargeIcon = appNode.GetAttribute("LargeIcon")
			objcxTButton.TagVariant = appNode.GetAttribute("TagVariant")
			' Value and Style must parse as 16-bit integers; an empty or out-of-range value
			' throws.
			objcxTButton.Value = CType(appNode.GetAttribute("Value"), Int16)
			objcxTButton.Style = CType(appNode.GetAttribute("Style"), Int16)
			' Each button element must have an EnabledObjects and a VisibleObjects child; a
			' missing one gives Nothing, and TranslatePKFields then throws.
			objcxTButton.EnabledObjects = TranslatePKFields(CType(oDoc.SelectSingleNode("//" & contextPath & "/TButtons/" & appNode.Name + "/" & "EnabledObjects"), XmlElement))
			objcxTButton.VisibleObjects = TranslatePKFields(CType(oDoc.SelectSingleNode("//" & contextPath & "/TButtons/" & appNode.Name + "/" & "VisibleObjects"), XmlElement))
			objcxTButton = Nothing
		Next

		'get the Switchboard Items
		Dim objSWItem As CXSWItem
		' Any failure in this section, including a missing CXSWItems element or a bad attribute,
		' is swallowed. Items added before the failure stay in CXSWItems and loading goes on with
		' the objects.
		Try
			xmlEl = CType(oDoc.SelectSingleNode("//" + contextPath + "/CXSWItems"), XmlElement)
			For Each appNode In CType(xmlEl, XmlNode).ChildNodes
				objSWItem = CXSWItems.Add
				objSWItem.ItemKey = appNode.GetAttribute("ItemKey")
				objSWItem.ItemCaption = appNode.GetAttribute("ItemCaption")
				objSWItem.ItemImage = appNode.GetAttribute("ItemImage")
				objSWItem.LargeCategoryImage = CBool(appNode.GetAttribute("LargeCategoryImage"))
				objSWItem.Category = appNode.GetAttribute("Category")
				objSWItem.CategoryImage = appNode.GetAttribute("CategoryImage")
				objSWItem.IsCustom = CBool(appNode.GetAttribute("IsCustom"))
				objSWItem = Nothing
			Next
		Catch
		End Try

		' get all the objects
		xmlEl = CType(oDoc.SelectSingleNode("//" + contextPath + "/cObjects"), XmlElement)
		'this is the beginning of all the objects
		For Each appNode In CType(xmlEl, XmlNode).ChildNodes
			' The element's tag name is used only to build the child-section paths below; the
			' object's Name comes from its Name attribute, so the two can differ.
			objCXObjectLay = CXObjectLays.Add()
			With objCXObjectLay
				.Caption = appNode.GetAttribute("Caption")
				.ColCaption = appNode.GetAttribute("ColCaption")
				.Category = appNode.GetAttribute("Category")
				.CategoryImage = appNode.GetAttribute("CategoryImage")
				.LargeCategoryImage = CType(appNode.GetAttribute("LargeCategoryImage"), Boolean)
				.DetailFormType = CType(CType(appNode.GetAttribute("DetailFormType"), Integer), CXDetailFormTypeEnum)
				.EvenColor = ColorTranslator.FromOle(CType(appNode.GetAttribute("EvenColor"), Integer))
				.FormatName = appNode.GetAttribute("Format")
				.GroupBoxVisible = CType(appNode.GetAttribute("GroupBoxVisible"), Boolean)
				.HeaderFormat = appNode.GetAttribute("HeaderFormat")
				.Name = appNode.GetAttribute("Name")
				.OddColor = ColorTranslator.FromOle(CType(appNode.GetAttribute("OddColor"), Integer))
				.PreviewCol = appNode.GetAttribute("PreviewCol")
				.ReadOnlyFormat = appNode.GetAttribute("ReadOnlyFormat")
				.ShowInSwitchboard = CType(appNode.GetAttribute("ShowInSwitchboard"), Boolean)
				.TagVariant = appNode.GetAttribute("TagVariant")
				.UIType = CType(CType(appNode.GetAttribute("UIType"), Integer), UITypeEnum)
				.UseOddEvenColor = CType(appNode.GetAttribute("UseOddEvenColor"), Boolean)
				.HideColumnsWhenGrouped = CType(appNode.GetAttribute("HideColumnsWhenGrouped"), Boolean)
				' Integer attributes are cast straight to their enums with no check, so
				' ChildGridEditMode reuses UITypeEnum just as UIType does.
				.StartupMode = CType(CType(appNode.GetAttribute("StartupMode"), Integer), CXStartupMode)
				.IncludeChild = CType(appNode.GetAttribute("IncludeChild"), Boolean)
				.IncludeGrandChild = CType(appNode.GetAttribute("IncludeGrandChild"), Boolean)
				.ListViewReadOnly = CType(appNode.GetAttribute("ListViewReadOnly"), Boolean)
				.ChildGridEditMode = CType(CType(appNode.GetAttribute("ChildGridEditMode"), Integer), UITypeEnum)
				.SearchFieldHeight = CInt(appNode.GetAttribute("SearchFieldHeight"))
				.SearchFieldWidth = CInt(appNode.GetAttribute("SearchFieldWidth"))
				.ColumnSetRowCount = CInt(appNode.GetAttribute("ColumnSetRowCount"))
				' Each sub-collection is built with the owning layout passed in, so its items are
				' tied to this CXObjectLay.
				.ColumnLists = TranslateColumnLists(CType(oDoc.SelectSingleNode("//" & contextPath & "/cObjects/" & appNode.Name + "/" & "ColumnLists"), System.Xml.XmlElement), objCXObjectLay)
				' SortFields and Groups share the same element shape of field-name tags with a
				' SortOrder attribute, so both are read by TranslateSortedFields.
				.SortFields = TranslateSortedFields(CType(oDoc.SelectSingleNode("//" & contextPath & "/cObjects/" & appNode.Name + "/" & "SortFields "), System.Xml.XmlElement), objCXObjectLay)
				.ColumnSets = TranslateColumnSets(CType(oDoc.SelectSingleNode("//" & contextPath & "/cObjects/" & appNode.Name + "/" & "ColumnSets "), System.Xml.XmlElement), objCXObjectLay)
				.Groups = TranslateSortedFields(CType(oDoc.SelectSingleNode("//" & contextPath & "/cObjects/" & appNode.Name + "/" & "Groups "), System.Xml.XmlElement), objCXObjectLay)
				.Columns = TranslateColumns(CType(oDoc.SelectSingleNode("//" & contextPath & "/cObjects/" & appNode.Name + "/" & "Columns "), System.Xml.XmlElement), objCXObjectLay)
				' Only the tag names of the RelatedLookups children are kept, as plain names.
				.RelatedLookupNames = TranslatePKFields(CType(oDoc.SelectSingleNode("//" & contextPath & "/cObjects/" & appNode.Name + "/" & "RelatedLookups "), System.Xml.XmlElement))
			End With
		Next
	End Sub
	''' <summary>
	''' Every child element of the Columns section becomes one CXField, named by its tag. All
	''' numeric and Boolean attributes are converted with no defaults, so each must be present and
	''' parseable or the whole load fails.
	''' </summary>
	Private Function TranslateColumns(ByVal xmlEl As System.Xml.XmlElement, ByVal objLay As CXObjectLay) As CXFields
		Dim objFields As CXFields
		Dim appNode As XmlElement
		Dim objField As CXField

		objFields = CXFields.NewFields(objLay)

		For Each appNode In CType(xmlEl, XmlNode).ChildNodes
			objField = objFields.Add
			objField.FieldName = appNode.Name
			' The two-argument overload looks up the attribute by local name in no namespace,
			' which for this file matches the one-argument form used for the other attributes.
			objField.ComboDropdownColumnWidth = appNode.GetAttribute("ComboDropdownColumnWidth", String.Empty)
			objField.AggregateFunctionType = CType(CType(appNode.GetAttribute("AggregateFunctionType"), Integer), AggregateFunctionTypeEnum)
			objField.dbName = appNode.GetAttribute("dbName")
			objField.DBNameIncludeTableName = appNode.GetAttribute("DBNameIncludeTableName")
			objField.FieldCaption = appNode.GetAttribute("FieldCaption")
			objField.FieldControl = CType(appNode.GetAttribute("FieldControl"), Integer)
			objField.FieldMaxLen = CType(appNode.GetAttribute("FieldMaxLen"), Integer)
			objField.FieldControlAlign = CType(CType(appNode.GetAttribute("FieldControlAlign"), Integer), FieldControlAlignEnum)
			objField.FieldDomainName = appNode.GetAttribute("FieldDomainName")
			objField.FieldDomainType = CType(CType(appNode.GetAttribute("FieldDomainType"), Integer), LookupFunctionTypeEnum)
			objField.FieldFormat = appNode.GetAttribute("FieldFormat")
			objField.FieldMask = appNode.GetAttribute("FieldMask")
			objField.FieldReadOnly = CType(appNode.GetAttribute("FieldReadOnly"), Boolean)
			' CByte allows only 0 through 255; a larger value throws OverflowException.
			objField.DecimalDigits = CByte(appNode.GetAttribute("DecimalDigits"))
			objField.AllowNull = CType(appNode.GetAttribute("AllowNull"), Boolean)
			objField.FormatName = appNode.GetAttribute("Format")
			objField.GroupPrefix = appNode.GetAttribute("GroupPrefix")
			objField.SubTotalPrefix = appNode.GetAttribute("SubTotalPrefix")
			objField.TagVariant = appNode.GetAttribute("TagVariant")
			objField.DataType = appNode.GetAttribute("DataType")
			objField.Width = CInt(appNode.GetAttribute("Width"))
			objField.WordWrap = CType(appNode.GetAttribute("WordWrap"), Boolean)
			objField.BoundObjectFieldName = appNode.GetAttribute("BoundObjectFieldName")
			objField.BoundObjectSearchFieldName = appNode.GetAttribute("BoundObjectSearchFieldName")
			objField.BoundObjectName = appNode.GetAttribute("BoundObjectName")
			objField.BoundObjectDisplayName = appNode.GetAttribute("BoundObjectDisplayName")
			objField.PromptFormSearchFieldWidth = CInt(appNode.GetAttribute("PromptFormSearchFieldWidth"))
			objField.FieldControlCategory = CType(CInt(appNode.GetAttribute("FieldControlCategory")), FieldControlCategoryEnum)
			objField.FieldCaptionControl = CInt(appNode.GetAttribute("FieldCaptionControl"))
			objField.FieldType = CType(CInt(appNode.GetAttribute("FieldType")), FieldTypeEnum)
			objField.ShowBetweenAnd = CBool(appNode.GetAttribute("ShowBetweenAnd"))
			objField.DefaultSearchOperator = CInt(appNode.GetAttribute("DefaultSearchOperator"))
			objField.SearchFieldLeft = CInt(appNode.GetAttribute("SearchFieldLeft"))
			objField.SearchFieldTop = CInt(appNode.GetAttribute("SearchFieldTop"))
			objField.SearchFieldWidth = CInt(appNode.GetAttribute("SearchFieldWidth"))
			objField.SearchFieldHeight = CInt(appNode.GetAttribute("SearchFieldHeight"))
			objField.ShowSearchOperator = CBool(appNode.GetAttribute("ShowSearchOperator"))
			objField.NotSearchable = CBool(appNode.GetAttribute("NotSearchable"))
			objField.CSColSpan = CInt(appNode.GetAttribute("CSColSpan"))
			objField.CSColumnSetColumn = CInt(appNode.GetAttribute("CSColumnSetColumn"))
			objField.CSColumnSetRow = CInt(appNode.GetAttribute("CSColumnSetRow"))
			objField.CSRowSpan = CInt(appNode.GetAttribute("CSRowSpan"))
			objField.CSUseColumnSet = CInt(appNode.GetAttribute("CSUseColumnSet"))
			' When a column element has children, the tag names of the children of its first child
			' become the field's fmtConditions; a column with no children keeps whatever
			' fmtConditions CXField starts with.
			If appNode.ChildNodes.Count > 0 Then
				objField.fmtConditions = TranslatePKFields(CType(CType(appNode, XmlNode).ChildNodes(0), System.Xml.XmlElement))
			End If
			objField = Nothing
		Next
		Return objFields
	End Function
	''' <summary>
	''' Reads the same shape as TranslateSortedFields, with field names from the tags and direction
	''' from SortOrder, into a CXSortFields owned by the given layout.
	''' </summary>
	Private Function TranslateGroups(ByVal xmlEl As System.Xml.XmlElement, ByVal objLay As CXObjectLay) As CXSortFields
		Dim objSorts As CXSortFields
		Dim appNode As XmlElement
		Dim objSort As CXSortField

		objSorts = CXSortFields.NewSorts(objLay)

		For Each appNode In CType(xmlEl, XmlNode).ChildNodes
			objSort = objSorts.Add
			objSort.FieldName = appNode.Name
			objSort.SortOrder = CType(CType(appNode.GetAttribute("SortOrder"), Integer), SortOrderEnum)
			objSort = Nothing
		Next
		Return objSorts
	End Function
	''' <summary>
	''' Each child is one column set whose key comes from its Key attribute rather than its tag
	''' name, with Width and ColumnCount as integers.
	''' </summary>
	Private Function TranslateColumnSets(ByVal xmlEl As System.Xml.XmlElement, ByVal objLay As CXObjectLay) As CXColumnSets
		Dim objColumnSets As CXColumnSets
		Dim appNode As XmlElement
		Dim objColumnSet As CXColumnSet
		objColumnSets = CXColumnSets.NewColumnSets(objLay)

		For Each appNode In CType(xmlEl, XmlNode).ChildNodes
			objColumnSet = objColumnSets.Add
			objColumnSet.Key = appNode.GetAttribute("Key")
			objColumnSet.Width = CInt(appNode.GetAttribute("Width"))
			objColumnSet.Caption = appNode.GetAttribute("Caption")
			objColumnSet.ColumnCount = CInt(appNode.GetAttribute("ColumnCount"))
			objColumnSet = Nothing
		Next
		Return objColumnSets
	End Function
	''' <summary>
	''' The order of the child elements is the order of the sort or group entries, each with its
	''' SortOrder cast to SortOrderEnum unchecked.
	''' </summary>
	Private Function TranslateSortedFields(ByVal xmlEl As System.Xml.XmlElement, ByVal objLay As CXObjectLay) As CXSortFields
		Dim objSorts As CXSortFields
		Dim appNode As XmlElement
		Dim objSort As CXSortField

		objSorts = CXSortFields.NewSorts(objLay)

		For Each appNode In CType(xmlEl, XmlNode).ChildNodes
			objSort = objSorts.Add
			objSort.FieldName = appNode.Name
			objSort.SortOrder = CType(CType(appNode.GetAttribute("SortOrder"), Integer), SortOrderEnum)
			objSort = Nothing
		Next
		Return objSorts
	End Function
	''' <summary>
	''' Builds a name list from the tag names of an element's children, using each name as both key
	''' and value; the element must not be Nothing, or the cast-and-iterate throws.
	''' </summary>
	Private Function TranslatePKFields(ByVal xmlEl As System.Xml.XmlElement) As NameValueList
		Dim colPKFields As NameValueList
		Dim appNode As XmlElement
		colPKFields = New NameValueList

		For Each appNode In CType(xmlEl, XmlNode).ChildNodes
			colPKFields.Add(appNode.Name, appNode.Name)
		Next
		Return colPKFields
	End Function

	''' <summary>
	''' Each child element is one named column list. Its column names are the tags of the children
	''' of its own first child, so each list element needs one wrapper child that holds the column
	''' tags.
	''' </summary>
	Private Function TranslateColumnLists(ByVal xmlEl As System.Xml.XmlElement, ByVal objLay As CXObjectLay) As CXColumnLists
		Dim objColumnLists As CXColumnLists
		Dim xmlEl2 As XmlElement
		Dim appNode As XmlElement
		Dim objField As CXColumnList

		objColumnLists = CXColumnLists.NewColumnLists(objLay)

		For Each appNode In CType(xmlEl, XmlNode).ChildNodes
			objField = objColumnLists.Add()
			objField.Name = appNode.Name
			' For a list element with no children, ChildNodes(0) returns Nothing and reading its
			' ChildNodes throws.
			For Each xmlEl2 In CType(appNode, XmlNode).ChildNodes(0).ChildNodes
				objField.Columns.Add(xmlEl2.Name, xmlEl2.Name)
			Next
			objField = Nothing
		Next
		Return objColumnLists
	End Function
	''' <summary>
	''' Builds a style's font only when FontIsSet is true, otherwise it returns Nothing. FontSize is
	''' stored in ten-thousandths of a point, so "90000" becomes 9pt and "82500" becomes 8.25pt.
	''' </summary>
	Private Function TranslateFont(ByVal xmlEl2 As System.Xml.XmlElement) As System.Drawing.Font
		If CType(xmlEl2.GetAttribute("FontIsSet"), Boolean) = True Then
			Return New System.Drawing.Font(xmlEl2.GetAttribute("FontName"), CSng(CDbl(xmlEl2.GetAttribute("FontSize")) / 10000), GetFontStyle(CType(xmlEl2.GetAttribute("FontBold"), Boolean), CType(xmlEl2.GetAttribute("FontStrikethrough"), Boolean), CType(xmlEl2.GetAttribute("FontUnderline"), Boolean), CType(xmlEl2.GetAttribute("FontItalic"), Boolean)), GraphicsUnit.Point, CType(xmlEl2.GetAttribute("FontCharset"), Byte))
		Else
			Return Nothing
		End If
	End Function

	''' <summary>
	''' Starts from Regular, which is zero, and ORs in one flag per true argument, so bold plus
	''' italic gives Bold Or Italic and all false stays Regular.
	''' </summary>
	Private Function GetFontStyle(ByVal blnFontBold As Boolean, ByVal blnFontStrikethrough As Boolean, ByVal blnFontUnderline As Boolean, ByVal blnFontItalic As Boolean) As FontStyle
		Dim objFontStyle As FontStyle = FontStyle.Regular

		If blnFontBold = True Then
			objFontStyle = objFontStyle Or FontStyle.Bold
		End If
		If blnFontStrikethrough = True Then
			objFontStyle = objFontStyle Or FontStyle.Strikeout
		End If
		If blnFontUnderline = True Then
			objFontStyle = objFontStyle Or FontStyle.Underline
		End If
		If blnFontItalic = True Then
			objFontStyle = objFontStyle Or FontStyle.Italic
		End If
		Return objFontStyle
	End Function
	''' <summary>
	''' An object's icon is the BMPIcon of the format style named by its FormatName. An empty string
	''' comes back both when the lookup throws and when it returns Nothing, so callers get "" for an
	''' unknown style either way.
	''' </summary>
	Public Function GetObjectIcon(ByVal obj As CXObjectLay) As String
		Dim objFormatStyle As CXFormatStyle
		Try
			objFormatStyle = FormatStyles.Item(obj.FormatName)
		Catch
			Return ""
		End Try
		If objFormatStyle Is Nothing = False Then
			Return objFormatStyle.BMPIcon
		Else
			Return ""
		End If
	End Function

	''' <summary>
	''' Unlike GetObjectIcon, a switchboard item keeps its image directly, so no format-style lookup
	''' is made.
	''' </summary>
	Public Function GetSWItemIcon(ByVal obj As CXSWItem) As String
		Return obj.ItemImage
	End Function
	''' <summary>
	''' Private, so instances come only from NewLayoutFile. Each collection is created here with a
	''' reference to this file before LoadLayout runs, because LoadLayout only calls Add on them and
	''' never creates them.
	''' </summary>
	Private Sub New()
		mobjCXFormatStyles = CXFormatStyles.NewStyles(Me)
		mobjCXTButtons = CXTButtons.NewTButtons(Me)
		mobjCXConditions = CXConditions.NewConditions(Me)
		mobjCXObjectLays = CXObjectLays.NewObjects(Me)
		mobjCXSWItems = CXSWItems.NewSWItems(Me)
	End Sub

	''' <summary>
	''' Loads first and attaches the manager second; LoadLayout never touches the manager, so this
	''' order works. With the optional argument left out, the icon and title properties cannot be
	''' read.
	''' </summary>
	Public Shared Function NewLayoutFile(ByVal strFileName As String, Optional ByVal objApplicationManager As IApplicationManager = Nothing) As CXLayoutFile
		Dim objTmp As New CXLayoutFile()
		objTmp.LoadLayout(strFileName)
		objTmp.ApplicationManager = objApplicationManager
		Return objTmp

	End Function
	''' <summary>
	''' Copying is done by HelpFunctions.CloneIt; the result is typed Object, so callers cast it
	''' back to CXLayoutFile.
	''' </summary>
	Public Function Clone() As Object Implements System.ICloneable.Clone
		Return HelpFunctions.CloneIt(Me)
	End Function
End Class
