Imports System.Xml

''' <summary>
''' Instances come only from NewLayoutFile, which creates empty owned collections, fills them
''' through LoadLayout and then attaches the application manager that resolves the icon and title
''' keys.
''' </summary>
<Serializable()> _
Public Class CXLayoutFile
    Implements ICloneable

    ''' <summary>
    ''' Resource key read from the root's ProgramIcon attribute; it is turned into an Icon only when
    ''' ApplicationIcon is read.
    ''' </summary>
    Private mstrProgramIcon As String
    Private mstrProgramTitle As String
    Private mblnShowQuickLaunch As Boolean
    Private mobjCXFormatStyles As CXFormatStyles
    Private mobjCXTButtons As CXTButtons
    ''' <summary>
    ''' Uses the toolbar button collection type but forms a tree, since each item's SubItems holds
    ''' its nested menu items.
    ''' </summary>
    Private mobjMenus As CXTButtons
    Private mobjCXConditions As CXConditions
    Private mobjCXObjectLays As CXObjectLays
    Private mobjCXSWItems As CXSWItems
    Private mstrReadOnlyText As String
    ''' <summary>
    ''' Stays Nothing unless the root element has FontIsSet set to true.
    ''' </summary>
    Private mobjDefaultFont As System.Drawing.Font
    ''' <summary>
    ''' Assigned by NewLayoutFile only after loading; LoadLayout never uses it, and only
    ''' ApplicationIcon and ApplicationTitle call it.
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
    Public Property DefaultFont() As System.Drawing.Font
        Get
            Return mobjDefaultFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            mobjDefaultFont = value
        End Set
    End Property
    Public Property ReadOnlyText() As String
        Get
            Return mstrReadOnlyText
        End Get
        Set(ByVal value As String)
            mstrReadOnlyText = value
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
            CXSWItems = mobjCXSWItems
        End Get
        Set(ByVal Value As CXSWItems)
            mobjCXSWItems = Value
        End Set
    End Property

    Public Property CXObjectLays() As CXObjectLays
        Get
            CXObjectLays = mobjCXObjectLays
        End Get
        Set(ByVal Value As CXObjectLays)
            mobjCXObjectLays = Value
        End Set
    End Property
    Friend Property ProgramIcon() As String
        Get
            ProgramIcon = mstrProgramIcon
        End Get
        Set(ByVal Value As String)
            mstrProgramIcon = Value
        End Set
    End Property
    ''' <summary>
    ''' Resolves the ProgramIcon key on every read, so it depends on an ApplicationManager having
    ''' been passed to NewLayoutFile.
    ''' </summary>
    Public ReadOnly Property ApplicationIcon() As System.Drawing.Icon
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
    ''' Resolves the ProgramTitle key through the manager on every read, like ApplicationIcon.
    ''' </summary>
    Public ReadOnly Property ApplicationTitle() As String
        Get
            Return ApplicationManager.LoadResString(ProgramTitle)
        End Get
    End Property
    Public Property FormatStyles() As CXFormatStyles
        Get
            FormatStyles = mobjCXFormatStyles
        End Get
        Set(ByVal Value As CXFormatStyles)
            mobjCXFormatStyles = Value
        End Set
    End Property

    Public Property TButtons() As CXTButtons
        Get
            TButtons = mobjCXTButtons
        End Get
        Set(ByVal Value As CXTButtons)
            mobjCXTButtons = Value
        End Set
    End Property

    Public Property Menus() As CXTButtons
        Get
            Menus = mobjMenus
        End Get
        Set(ByVal Value As CXTButtons)
            mobjMenus = Value
        End Set
    End Property


    ''' <summary>
    ''' Fills an existing style from one element, whose own name becomes the style name that lookups
    ''' by name rely on. GetAttribute returns an empty string for a missing attribute, and CInt or
    ''' CBool of that throws, so the numeric and flag attributes are required.
    ''' </summary>
    Private Sub TranslateFormatStyle(ByVal xmlEl2 As XmlElement, ByVal objfs As CXFormatStyle)

        With objfs
            .Name = xmlEl2.Name
            ' Colors are stored as OLE color integers with red in the low byte, so 255 becomes
            ' pure red and 16711680 pure blue.
            .BackColor = System.Drawing.ColorTranslator.FromOle(CInt(xmlEl2.GetAttribute("BackColor")))
            .ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(xmlEl2.GetAttribute("ForeColor")))
            .Font = TranslateFont(xmlEl2)
            .Alignment = CInt(xmlEl2.GetAttribute("Alignment"))
            .BackgroundPicture = xmlEl2.GetAttribute("BackgroundPicture")
            .BMPIcon = xmlEl2.GetAttribute("BMPIcon")
            .Icon = xmlEl2.GetAttribute("Icon")
            .BigBMPIcon = xmlEl2.GetAttribute("BigBMPIcon")
            .BigIcon = xmlEl2.GetAttribute("BigIcon")
        End With
    End Sub

    ''' <summary>
    ''' Reads the file in a fixed order: root settings, conditions, format styles, toolbar buttons,
    ''' menus, switchboard items, then object layouts. It appends to the collections built in the
    ''' constructor and never clears them first. Each section is found by an XPath built from the
    ''' root element's name, and each child element's name is reused as a key and as a path step for
    ''' its own sub-sections. Apart from the switchboard items, the per-object styles and column
    ''' fmtConditions, a missing section or an unconvertible attribute throws out of this method.
    ''' </summary>
    Public Sub LoadLayout(ByVal strFileName As String)
        Dim xmlDoc As New Xml.XmlDocument
        ' With no resolver, external DTDs or entities referenced by the file are not fetched
        ' during Load.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(strFileName)

        Dim xmlEl As XmlElement

        Dim strSearchText As String
        Dim objItem As CXTButton
        Dim objLay As CXObjectLay
        Dim objSWItem As CXSWItem
        Dim objCondition As CXCondition
        Dim xmlLay As XmlElement
        Dim objXmlEl As Xml.XmlElement = xmlDoc.DocumentElement
        ' The root name is captured once and prefixed to every later query, so a root named Layout
        ' gives //Layout/CXConditions.
        strSearchText = objXmlEl.Name
        ProgramIcon = objXmlEl.GetAttribute("ProgramIcon")
        ProgramTitle = objXmlEl.GetAttribute("ProgramTitle")
        ' CBool of an empty string throws, so ShowQuickLaunch and FontIsSet must both be present
        ' on the root element.
        ShowQuickLaunch = CBool(objXmlEl.GetAttribute("ShowQuickLaunch"))
        If CBool(objXmlEl.GetAttribute("FontIsSet")) Then
            ' Unlike TranslateFont, FontSize here is taken directly as points with no scaling, and
            ' the style is always Regular.
            DefaultFont = New System.Drawing.Font(objXmlEl.GetAttribute("FontName"), CSng(objXmlEl.GetAttribute("FontSize")), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0)
        End If
        objXmlEl = Nothing

        xmlEl = xmlDoc.SelectSingleNode("//" & strSearchText & "/CXConditions")
        ' SelectSingleNode returns Nothing for a missing section, which makes this loop throw. The
        ' loop variable is typed XmlElement, so a comment node among the children fails the cast;
        ' whitespace is not kept because the document is loaded without preserving it.
        For Each xmlLay In xmlEl.ChildNodes
            objCondition = Me.CXConditions.Add
            objCondition.FormatName = xmlLay.GetAttribute("Format")
            objCondition.Name = xmlLay.Name
            objCondition.Value1 = xmlLay.GetAttribute("Value1")
            ' Operator is stored as a plain integer taken from its attribute text.
            objCondition.Operator = CInt(xmlLay.GetAttribute("Operator"))
            objCondition.Value2 = xmlLay.GetAttribute("Value2")
        Next


        xmlEl = xmlDoc.SelectSingleNode("//" & strSearchText & "/CXFormatStyles")
        For Each xmlLay In xmlEl.ChildNodes
            ' Styles are read before the object layouts, and GetObjectIcon later resolves an
            ' object's FormatName against them by the style element's name.
            TranslateFormatStyle(xmlLay, Me.FormatStyles.Add())
        Next

        xmlEl = xmlDoc.SelectSingleNode("//" & strSearchText & "/TButtons")
        ' The TButtons element carries the whole toolbar's image settings on its own attributes
        ' before its children are read as buttons.
        With xmlEl
            TButtons.LargeButtonImage = CBool(.GetAttribute("LargeButtonImage"))
            TButtons.LargeButtonImageSize = CInt(.GetAttribute("LargeButtonImageSize"))
            TButtons.SmallButtonImageSize = CInt(.GetAttribute("SmallButtonImageSize"))
        End With

        For Each xmlLay In xmlEl.ChildNodes
            objItem = TButtons.Add
            With objItem
                .Description = xmlLay.GetAttribute("Description")
                .Caption = xmlLay.GetAttribute("Caption")
                .ToolTip = xmlLay.GetAttribute("ToolTip")
                ' The element name is the button key and also the path step used below to find
                ' this button's EnabledObjects and VisibleObjects.
                .Key = xmlLay.Name
                .MainMenu = CBool(xmlLay.GetAttribute("MainMenu"))
                .BMPIcon = xmlLay.GetAttribute("BMPIcon")
                .Icon = xmlLay.GetAttribute("Icon")
                .LargeBMPIcon = xmlLay.GetAttribute("LargeBMPIcon")
                .LargeIcon = xmlLay.GetAttribute("LargeIcon")
                .TagVariant = xmlLay.GetAttribute("TagVariant")
                ' CShort limits Value and Style to -32768 through 32767; larger text throws an
                ' overflow.
                .Value = CShort(xmlLay.GetAttribute("Value"))
                .Style = CShort(xmlLay.GetAttribute("Style"))

                ' Both sub-elements must exist for every button, because TranslatePKFields is not
                ' guarded here and a missing one ends the load with an exception.
                .EnabledObjects = TranslatePKFields(xmlDoc.SelectSingleNode("//" & strSearchText & "/TButtons/" & xmlLay.Name & "/EnabledObjects"))
                .VisibleObjects = TranslatePKFields(xmlDoc.SelectSingleNode("//" & strSearchText & "/TButtons/" & xmlLay.Name & "/VisibleObjects"))
            End With
        Next

        'the menus are a little tricky - they are not a single level of menus
        'Conflict may arise if we have a toolbarbutton and a menu button
        'with the same key, but we will cross that bridge later

        xmlEl = xmlDoc.SelectSingleNode("//" & strSearchText & "/Menus")
        ' Recurses through nested Menus elements into each item's SubItems, starting with the
        ' top-level menu collection.
        TranslateMenus(mobjMenus, xmlEl)
        ' The switchboard section is optional. A missing CXSWItems element or a bad attribute is
        ' swallowed, and any items added before the failure stay in the list.
        Try
            xmlEl = xmlDoc.SelectSingleNode("//" & strSearchText & "/CXSWItems")
            For Each xmlLay In xmlEl.ChildNodes
                objSWItem = Me.CXSWItems.Add
                objSWItem.ItemKey = xmlLay.GetAttribute("ItemKey")
                objSWItem.ItemCaption = xmlLay.GetAttribute("ItemCaption")
                objSWItem.ItemImage = xmlLay.GetAttribute("ItemImage")
                objSWItem.LargeCategoryImage = CBool(xmlLay.GetAttribute("LargeCategoryImage"))
                objSWItem.Category = xmlLay.GetAttribute("Category")
                objSWItem.CategoryImage = xmlLay.GetAttribute("CategoryImage")
                objSWItem.IsCustom = CBool(xmlLay.GetAttribute("IsCustom"))
            Next
        Catch
        End Try

        ' Layouts are addressed in the XPath by element name while .Name comes from the Name
        ' attribute. TranslateColumns builds its paths from the element name as well.
        xmlEl = xmlDoc.SelectSingleNode("//" & strSearchText & "/cObjects")

        For Each xmlLay In xmlEl.ChildNodes
            objLay = Me.CXObjectLays.Add
            With objLay
                .Caption = xmlLay.GetAttribute("Caption")
                .ColCaption = xmlLay.GetAttribute("ColCaption")
                .Category = xmlLay.GetAttribute("Category")
                .CategoryImage = xmlLay.GetAttribute("CategoryImage")
                .LargeCategoryImage = CBool(xmlLay.GetAttribute("LargeCategoryImage"))
                ' CType from attribute text converts through the enum's underlying integer, so the
                ' attribute must hold a number rather than an enum member name.
                .DetailFormType = CType(xmlLay.GetAttribute("DetailFormType"), CXDetailFormTypeEnum)
                .EvenColor = System.Drawing.ColorTranslator.FromOle(CInt(xmlLay.GetAttribute("EvenColor")))
                .FormatName = xmlLay.GetAttribute("Format")
                .GroupBoxVisible = CBool(xmlLay.GetAttribute("GroupBoxVisible"))
                .HeaderFormat = xmlLay.GetAttribute("HeaderFormat")
                .Name = xmlLay.GetAttribute("Name")
                .OddColor = System.Drawing.ColorTranslator.FromOle(CInt(xmlLay.GetAttribute("OddColor")))
                .PreviewCol = xmlLay.GetAttribute("PreviewCol")
                .ReadOnlyFormat = xmlLay.GetAttribute("ReadOnlyFormat")
                .ShowInSwitchboard = CBool(xmlLay.GetAttribute("ShowInSwitchboard"))
                .TagVariant = xmlLay.GetAttribute("TagVariant")
                .UIType = CType(xmlLay.GetAttribute("UIType"), UITypeEnum)
                .UseOddEvenColor = CBool(xmlLay.GetAttribute("UseOddEvenColor"))
                .HideColumnsWhenGrouped = CBool(xmlLay.GetAttribute("HideColumnsWhenGrouped"))
                .StartupMode = CType(xmlLay.GetAttribute("StartupMode"), CXStartupMode)
                .IncludeChild = CBool(xmlLay.GetAttribute("IncludeChild"))
                .IncludeGrandChild = CBool(xmlLay.GetAttribute("IncludeGrandChild"))
                .ListViewReadOnly = CBool(xmlLay.GetAttribute("ListViewReadOnly"))
                .ChildGridEditMode = CType(CInt(xmlLay.GetAttribute("ChildGridEditMode")), UITypeEnum)
                .SearchFieldHeight = CInt(xmlLay.GetAttribute("SearchFieldHeight"))
                .SearchFieldWidth = CInt(xmlLay.GetAttribute("SearchFieldWidth"))
                .ColumnSetRowCount = CInt(xmlLay.GetAttribute("ColumnSetRowCount"))
                ' Each of these three styles is optional, since GetInternalFormatStyle returns
                ' Nothing when its element is missing or malformed.
                .FormatStyleInternal = GetInternalFormatStyle(xmlDoc, "//" & strSearchText & "/cObjects/" & xmlLay.Name & "/CellStyle")
                .HeaderFormatStyleInternal = GetInternalFormatStyle(xmlDoc, "//" & strSearchText & "/cObjects/" & xmlLay.Name & "/HeaderStyle")
                .ReadOnlyFormatStyleInternal = GetInternalFormatStyle(xmlDoc, "//" & strSearchText & "/cObjects/" & xmlLay.Name & "/ReadOnlyStyle")

                ' These six sub-elements must all be present. Groups is read by the same
                ' sort-field reader as SortFields, so each group child gives a field name and a
                ' SortOrder.
                .ColumnLists = TranslateColumnLists(xmlDoc.SelectSingleNode("//" & strSearchText & "/cObjects/" & xmlLay.Name & "/ColumnLists"), objLay)
                .SortFields = TranslateSortedFields(xmlDoc.SelectSingleNode("//" & strSearchText & "/cObjects/" & xmlLay.Name & "/SortFields"), objLay)
                .ColumnSets = TranslateColumnSets(xmlDoc.SelectSingleNode("//" & strSearchText & "/cObjects/" & xmlLay.Name & "/ColumnSets"), objLay)
                .Groups = TranslateSortedFields(xmlDoc.SelectSingleNode("//" & strSearchText & "/cObjects/" & xmlLay.Name & "/Groups"), objLay)
                .Columns = TranslateColumns(xmlDoc, xmlDoc.SelectSingleNode("//" & strSearchText & "/cObjects/" & xmlLay.Name & "/Columns"), objLay)
                .RelatedLookupNames = TranslatePKFields(xmlDoc.SelectSingleNode("//" & strSearchText & "/cObjects/" & xmlLay.Name & "/RelatedLookups"))

            End With
        Next

    End Sub

    ''' <summary>
    ''' Adds one item to objMs for each child of xmlEl. It then descends into any child named menus
    ''' in any letter case, passing that item's SubItems as the target; other children of a menu
    ''' item are ignored. For example, File containing Menus containing Open makes Open a sub-item
    ''' of File, and depth is limited only by the XML nesting.
    ''' </summary>
    Private Sub TranslateMenus(ByVal objMs As CXTButtons, ByVal xmlEl As XmlElement)
        Dim objMi As CXTButton
        Dim xmlLay2 As Xml.XmlElement

        Dim xmlLay As Xml.XmlElement



        For Each xmlLay In xmlEl.ChildNodes
            objMi = objMs.Add()
            With objMi
                .Description = xmlLay.GetAttribute("Description")
                .Caption = xmlLay.GetAttribute("Caption")
                .ToolTip = xmlLay.GetAttribute("ToolTip")
                .Key = xmlLay.Name
                .MainMenu = CBool(xmlLay.GetAttribute("MainMenu"))
                .BMPIcon = xmlLay.GetAttribute("BMPIcon")
                .Icon = xmlLay.GetAttribute("Icon")
                .LargeBMPIcon = xmlLay.GetAttribute("LargeBMPIcon")
                .LargeIcon = xmlLay.GetAttribute("LargeIcon")
                .TagVariant = xmlLay.GetAttribute("TagVariant")
                .Value = CShort(xmlLay.GetAttribute("Value"))
                .Style = CShort(xmlLay.GetAttribute("Style"))
                ' Only menu items read ShortcutKey; toolbar buttons loaded in LoadLayout leave it
                ' unset.
                .ShortCutKey = CInt(xmlLay.GetAttribute("ShortcutKey"))
                ' SubItems is created before the child scan so the recursive call has a collection
                ' tied to this item to fill; an item with no nested menus keeps it empty.
                .SubItems = CXTButtons.NewTButtons(Me, objMi)

            End With
            For Each xmlLay2 In xmlLay.ChildNodes
                If xmlLay2.Name.ToLower = "menus" Then
                    TranslateMenus(objMi.SubItems, xmlLay2)
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Builds a standalone style from the element at query, setting Layout before translation so
    ''' the style is linked to this file. Any failure returns Nothing instead of a partly filled
    ''' style. That includes a missing node, where TranslateFormatStyle reads from Nothing.
    ''' </summary>
    Private Function GetInternalFormatStyle(ByVal xmlDoc As XmlDocument, ByVal query As String) As CXFormatStyle

        Dim objFS As CXFormatStyle
        Dim xmlEl2 As xmlElement
        objFS = CXFormatStyle.NewStyle()
        Try
            xmlEl2 = xmlDoc.SelectSingleNode(query)

            objFS.Layout = Me
            TranslateFormatStyle(xmlEl2, objFS)

            Return objFS
        Catch
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds one field per child of the Columns element, keyed by element name, with all listed
    ''' attributes required. The cell style and fmtConditions paths are rebuilt from the root name
    ''' and the element name of the layout that holds xmlEl.
    ''' </summary>
    Private Function TranslateColumns(ByVal xmlDoc As XmlDocument, ByVal xmlEl As XmlElement, ByVal objLay As CXObjectLay) As CXFields

        Dim xmlEl2 As XmlElement
        Dim xmlEl3 As XmlElement
        Dim objColumn As CXField
        Dim objCols As CXFields = CXFields.NewFields(objLay)

        For Each xmlEl2 In xmlEl.ChildNodes
            objColumn = objCols.Add
            With objColumn
                .FieldName = xmlEl2.Name
                ' The overload with an empty namespace reads the same unqualified attribute as the
                ' other calls.
                .ComboDropdownColumnWidth = xmlEl2.GetAttribute("ComboDropdownColumnWidth", String.Empty)
                .AggregateFunctionType = CType(xmlEl2.GetAttribute("AggregateFunctionType"), AggregateFunctionTypeEnum)
                .dbName = xmlEl2.GetAttribute("dbName")
                .DBNameIncludeTableName = xmlEl2.GetAttribute("DBNameIncludeTableName")
                .FieldCaption = xmlEl2.GetAttribute("FieldCaption")
                .FieldControl = CInt(xmlEl2.GetAttribute("FieldControl"))
                .FieldMaxLen = CInt(xmlEl2.GetAttribute("FieldMaxLen"))
                .FieldControlAlign = CType(CInt(xmlEl2.GetAttribute("FieldControlAlign")), FieldControlAlignEnum)
                .FieldDomainName = xmlEl2.GetAttribute("FieldDomainName")
                .FieldDomainType = CType(CInt(xmlEl2.GetAttribute("FieldDomainType")), LookupFunctionTypeEnum)
                .FieldFormat = xmlEl2.GetAttribute("FieldFormat")
                .FieldMask = xmlEl2.GetAttribute("FieldMask")
                .FieldReadOnly = CBool(xmlEl2.GetAttribute("FieldReadOnly"))
                ' CByte limits DecimalDigits to 0 through 255; larger or negative text throws an
                ' overflow.
                .DecimalDigits = CByte(xmlEl2.GetAttribute("DecimalDigits"))
                .AllowNull = CBool(xmlEl2.GetAttribute("AllowNull"))
                .FormatName = xmlEl2.GetAttribute("Format")
                .GroupPrefix = xmlEl2.GetAttribute("GroupPrefix")
                .SubTotalPrefix = xmlEl2.GetAttribute("SubTotalPrefix")
                .TagVariant = xmlEl2.GetAttribute("TagVariant")
                .DataType = xmlEl2.GetAttribute("DataType")
                .Width = CInt(xmlEl2.GetAttribute("Width"))
                .WordWrap = CBool(xmlEl2.GetAttribute("WordWrap"))
                .BoundObjectFieldName = xmlEl2.GetAttribute("BoundObjectFieldName")
                .BoundObjectSearchFieldName = xmlEl2.GetAttribute("BoundObjectSearchFieldName")
                .BoundObjectName = xmlEl2.GetAttribute("BoundObjectName")
                .BoundObjectDisplayName = xmlEl2.GetAttribute("BoundObjectDisplayName")
                .PromptFormSearchFieldWidth = CInt(xmlEl2.GetAttribute("PromptFormSearchFieldWidth"))
                .FieldControlCategory = CType(xmlEl2.GetAttribute("FieldControlCategory"), FieldControlCategoryEnum)
                .FieldCaptionControl = CInt(xmlEl2.GetAttribute("FieldCaptionControl"))
                .FieldType = CType(CInt(xmlEl2.GetAttribute("FieldType")), FieldTypeEnum)
                .ShowBetweenAnd = CBool(xmlEl2.GetAttribute("ShowBetweenAnd"))
                .DefaultSearchOperator = CInt(xmlEl2.GetAttribute("DefaultSearchOperator"))
                .SearchFieldLeft = CInt(xmlEl2.GetAttribute("SearchFieldLeft"))
                .SearchFieldTop = CInt(xmlEl2.GetAttribute("SearchFieldTop"))
                .SearchFieldWidth = CInt(xmlEl2.GetAttribute("SearchFieldWidth"))
                .SearchFieldHeight = CInt(xmlEl2.GetAttribute("SearchFieldHeight"))
                .ShowSearchOperator = CBool(xmlEl2.GetAttribute("ShowSearchOperator"))
                .NotSearchable = CBool(xmlEl2.GetAttribute("NotSearchable"))
                .CSColSpan = CInt(xmlEl2.GetAttribute("CSColSpan"))
                .CSColumnSetColumn = CInt(xmlEl2.GetAttribute("CSColumnSetColumn"))
                .CSColumnSetRow = CInt(xmlEl2.GetAttribute("CSColumnSetRow"))
                .CSRowSpan = CInt(xmlEl2.GetAttribute("CSRowSpan"))
                .CSUseColumnSet = CInt(xmlEl2.GetAttribute("CSUseColumnSet"))
                .FormatStyleInternal = Me.GetInternalFormatStyle(xmlDoc, "//" & xmlDoc.DocumentElement.Name & "/cObjects/" & xmlEl.ParentNode.Name & "/Columns/" & xmlEl2.Name & "/CellStyle")
                ' fmtConditions is optional. A missing element makes TranslatePKFields throw,
                ' which is swallowed here and leaves fmtConditions unassigned.
                Try
                    xmlEl3 = xmlDoc.SelectSingleNode("//" & xmlDoc.DocumentElement.Name & "/cObjects/" & xmlEl.ParentNode.Name & "/Columns/" & xmlEl2.Name & "/fmtConditions")
                    .fmtConditions = TranslatePKFields(xmlEl3)
                Catch
                End Try

            End With
        Next
        Return objCols
    End Function

    ''' <summary>
    ''' Reads the same shape as TranslateSortedFields: each child's element name is the field, and
    ''' its integer SortOrder attribute is the direction.
    ''' </summary>
    Private Function TranslateGroups(ByVal xmlEl As XmlElement, ByVal objLay As CXObjectLay) As CXSortFields

        Dim xmlEl2 As XmlElement
        Dim objItem As CXSortField
        Dim objCols As CXSortFields = CXSortFields.NewSorts(objLay)

        For Each xmlEl2 In xmlEl.ChildNodes
            objItem = objCols.Add
            With objItem
                .FieldName = xmlEl2.Name
                .SortOrder = CType(CInt(xmlEl2.GetAttribute("SortOrder")), SortOrderEnum)
            End With
        Next
        Return objCols
    End Function

    ''' <summary>
    ''' A column set's key comes from its Key attribute, not the element name as in the other
    ''' readers; Width and ColumnCount must be integers.
    ''' </summary>
    Private Function TranslateColumnSets(ByVal xmlEl As XmlElement, ByVal objLay As CXObjectLay) As CXColumnSets

        Dim xmlEl2 As XmlElement
        Dim objItem As CXColumnSet

        Dim objCols As CXColumnSets = CXColumnSets.NewColumnSets(objLay)

        For Each xmlEl2 In xmlEl.ChildNodes
            objItem = objCols.Add
            With objItem
                .Key = xmlEl2.GetAttribute("Key")
                .Width = CInt(xmlEl2.GetAttribute("Width"))
                .Caption = xmlEl2.GetAttribute("Caption")
                .ColumnCount = CInt(xmlEl2.GetAttribute("ColumnCount"))
            End With
        Next
        Return objCols
    End Function


    ''' <summary>
    ''' Each child element name becomes a field name, and its SortOrder attribute is parsed as an
    ''' integer and cast to SortOrderEnum. Fields are added in document order, and this reader
    ''' serves both SortFields and Groups.
    ''' </summary>
    Private Function TranslateSortedFields(ByVal xmlEl As XmlElement, ByVal objLay As CXObjectLay) As CXSortFields

        Dim xmlEl2 As XmlElement
        Dim objItem As CXSortField
        Dim objCols As CXSortFields = CXSortFields.NewSorts(objLay)

        For Each xmlEl2 In xmlEl.ChildNodes
            objItem = objCols.Add
            With objItem
                .FieldName = xmlEl2.Name
                .SortOrder = CType(CInt(xmlEl2.GetAttribute("SortOrder")), SortOrderEnum)
            End With
        Next
        Return objCols
    End Function


    ''' <summary>
    ''' Turns a list of marker elements into a NameValueList whose name and value are both the
    ''' element name. An EnabledObjects element with one child named Customer yields a single entry
    ''' Customer, Customer. Attributes and deeper children are ignored, and a Nothing argument
    ''' throws when ChildNodes is read.
    ''' </summary>
    Private Function TranslatePKFields(ByVal xmlEl As System.Xml.XmlElement) As NameValueList

        Dim xmlEl2 As XmlElement
        Dim objCols As New NameValueList

        For Each xmlEl2 In xmlEl.ChildNodes
            objCols.Add(xmlEl2.Name, xmlEl2.Name)

        Next
        Return objCols
    End Function


    ''' <summary>
    ''' Each list element's name is the list name, and its column names come only from the children
    ''' of its first child. A list with no children makes ChildNodes(0) Nothing and the read fails;
    ''' further children of the list are ignored.
    ''' </summary>
    Private Function TranslateColumnLists(ByVal xmlEl As XmlElement, ByVal objLay As CXObjectLay) As CXColumnLists

        Dim xmlEl2 As XmlElement
        Dim xmlEl3 As XmlElement
        Dim objItem As CXColumnList

        Dim objCols As CXColumnLists = CXColumnLists.NewColumnLists(objLay)

        For Each xmlEl2 In xmlEl.ChildNodes
            objItem = objCols.Add
            With objItem
                .Name = xmlEl2.Name
                For Each xmlEl3 In xmlEl2.ChildNodes(0).ChildNodes
                    .Columns.Add(xmlEl3.Name, xmlEl3.Name)
                Next
            End With
        Next
        Return objCols
    End Function

    ''' <summary>
    ''' Returns Nothing when FontIsSet is false, leaving the style without a font of its own.
    ''' FontSize is stored scaled by 10000, so 90000 gives a 9 point font. FontCharset must fit in a
    ''' byte.
    ''' </summary>
    Private Function TranslateFont(ByVal xmlEl2 As XmlElement) As System.Drawing.Font
        If CBool(xmlEl2.GetAttribute("FontIsSet")) Then
            Return New System.Drawing.Font(xmlEl2.GetAttribute("FontName"), CSng(CDbl(xmlEl2.GetAttribute("FontSize")) / 10000), GetFontStyle(CBool(xmlEl2.GetAttribute("FontBold")), CBool(xmlEl2.GetAttribute("FontStrikethrough")), CBool(xmlEl2.GetAttribute("FontUnderline")), CBool(xmlEl2.GetAttribute("FontItalic"))), System.Drawing.GraphicsUnit.Point, CByte(xmlEl2.GetAttribute("FontCharset")))
        Else
            Return Nothing
        End If

    End Function

    Private Function GetFontStyle(ByVal blnFontBold As Boolean, _
                        ByVal blnFontStrikethrough As Boolean, _
                        ByVal blnFontUnderline As Boolean, _
                        ByVal blnFontItalic As Boolean) As System.Drawing.FontStyle

        ' Starts with no flags and ORs in one per true argument; bold and italic together give
        ' Bold Or Italic, value 3.
        Dim fs As System.Drawing.FontStyle = 0

        If blnFontBold Then fs = fs Or System.Drawing.FontStyle.Bold
        If blnFontStrikethrough Then fs = fs Or System.Drawing.FontStyle.Strikeout
        If blnFontUnderline Then fs = fs Or System.Drawing.FontStyle.Underline
        If blnFontItalic Then fs = fs Or System.Drawing.FontStyle.Italic
        Return fs
    End Function

    ''' <summary>
    ''' Returns the BMPIcon of the style named by the object's FormatName. If the lookup throws or
    ''' yields Nothing, it returns an empty string instead.
    ''' </summary>
    Public Function GetObjectIcon(ByVal obj As CXObjectLay) As String
        Dim CXFormatStyle As CXFormatStyle
        Try
            CXFormatStyle = Me.FormatStyles(obj.FormatName)
        Catch
            Return ""
        End Try
        If Not CXFormatStyle Is Nothing Then
            Return CXFormatStyle.BMPIcon
        Else
            Return ""
        End If


    End Function

    ''' <summary>
    ''' Switchboard items carry their image key directly, so no format style lookup is involved.
    ''' </summary>
    Public Function GetSWItemIcon(ByVal obj As CXSWItem) As String


        Return obj.ItemImage

    End Function

    ''' <summary>
    ''' Private so instances come only from NewLayoutFile. The collections must exist here because
    ''' LoadLayout only adds to them, and each receives this instance as its owner.
    ''' </summary>
    Private Sub New()
        mobjCXFormatStyles = CXFormatStyles.NewStyles(Me)
        mobjCXTButtons = CXTButtons.NewTButtons(Me)
        mobjMenus = CXTButtons.NewTButtons(Me)
        mobjCXConditions = VelreLor.UserInterface.Layout.CXConditions.NewConditions(Me)
        mobjCXObjectLays = VelreLor.UserInterface.Layout.CXObjectLays.NewObjects(Me)
        mobjCXSWItems = VelreLor.UserInterface.Layout.CXSWItems.NewSWItems(Me)
    End Sub


    ''' <summary>
    ''' Loads before attaching the manager, so a load failure propagates and no instance is
    ''' returned. Omitting objApplicationManager leaves ApplicationIcon and ApplicationTitle with no
    ''' manager to call.
    ''' </summary>
    Public Shared Function NewLayoutFile(ByVal strFileName As String, Optional ByVal objApplicationManager As IApplicationManager = Nothing) As CXLayoutFile
        Dim mobj As New CXLayoutFile()
        mobj.LoadLayout(strFileName)
        mobj.ApplicationManager = objApplicationManager
        Return mobj
    End Function
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return HelpFunctions.CloneIt(Me)
    End Function

End Class
