Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Windows.Resources
Imports Microsoft.Win32

Namespace Forms.Search
Public Class CXSearchForm
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Variable declarations"
    ''' <summary>
    ''' Key into the layout's CXObjectLays and also the last segment of GetPath, so saved filters
    ''' are kept separately for each object type.
    ''' </summary>
    Private mstrObjectName As String
    ''' <summary>
    ''' Supplies the layout and creates business objects for lookups. Initialize sets it, and it
    ''' must be set before GetPath, GetLookup or the Initialize* helpers run.
    ''' </summary>
    Private mobjApp As IWindowsAppManager
    ''' <summary>
    ''' Holds one DataTable per OR group, named "Filters0", "Filters1" and so on, and each row is
    ''' bound to one search field control. Save writes it to the registry as XML, and
    ''' LoadSavedFilter and Open replace it when a filter is read back.
    ''' </summary>
    Private mobjDS As DataSet
    Private mobjDSFields As DataSet
    Private mLastLoc As Long
    ''' <summary>
    ''' Cache of combo-box lookup views, keyed by the column name that includes the table name.
    ''' DeleteRuntimeControls replaces it on every rebuild.
    ''' </summary>
    Private mobjLookups As New Hashtable
    ''' <summary>
    ''' Name of the filter last opened or saved. The save dialog shows it as the starting name, and
    ''' saving under the same name overwrites that registry value.
    ''' </summary>
    Private mstrFilterName As String

    ''' <summary>
    ''' Reset to zero by DeleteRuntimeControls on every rebuild. It is exposed through the Friend
    ''' MaxLabelWidth property.
    ''' </summary>
    Private mintMaxLabelWidth As Integer
    ''' <summary>
    ''' Registry value name, under the same key as the saved filters, that holds the name of the
    ''' default filter. There is one such value, so each object type has at most one default.
    ''' </summary>
    Private Const CON_DEFAULT_FILTER As String = "default__filter__"
#End Region

#End Region

    Private mParent As CXWinFormBase
#Region "Properties"
    Friend Property CXParentForm() As CXWinFormBase
        Get
            Return mParent
        End Get
        Set(ByVal Value As CXWinFormBase)
            mParent = Value
        End Set
    End Property

    ''' <summary>
    ''' Friend, so other types in the assembly can read or change it. It goes back to zero whenever
    ''' the form rebuilds its controls.
    ''' </summary>
    Friend Property MaxLabelWidth() As Integer
        Get
            Return mintMaxLabelWidth
        End Get
        Set(ByVal Value As Integer)
            mintMaxLabelWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the per-user key under HKEY_CURRENT_USER from the layout's application title and the
    ''' object name. For example, title "Sales" and object "Customer" give
    ''' Software\VelreLorGenerated\Sales\Filters\Customer.
    ''' </summary>
    Private ReadOnly Property GetPath() As String
        Get
            Dim strPath As String
            strPath = "Software\VelreLorGenerated\" & mobjApp.GetLayout().ApplicationTitle() & "\Filters\" & mstrObjectName
            Return strPath
        End Get
    End Property
#End Region

#Region "Getting data"
    ''' <summary>
    ''' Converts a stored Value1 or Value2 string back to a typed value, using the FieldTypeEnum
    ''' held in column 6 (DataType). For example, a currency row holding "12.50" returns Decimal
    ''' 12.5. Any failure, such as a parse error or a null DataType, falls back to the raw cell.
    ''' </summary>
    Private Function GetValue(ByVal dr As DataRow, ByVal index As Integer) As Object
        Try
            ' The value columns are String columns, so conversion always starts from text. Callers
            ' check for DBNull first, so null values never reach this point.
            Dim strValue As String = CType(dr(index), String)
            Dim fieldtype As VelreLor.UserInterface.Layout.FieldTypeEnum = CType(dr(6), VelreLor.UserInterface.Layout.FieldTypeEnum)

            Select Case fieldtype
                Case VelreLor.UserInterface.Layout.FieldTypeEnum.cxFieldTypeBoolean
                    Return CBool(strValue)
                Case VelreLor.UserInterface.Layout.FieldTypeEnum.cxFieldTypeCurrency
                    Return Decimal.Parse(strValue)
                Case VelreLor.UserInterface.Layout.FieldTypeEnum.cxFieldTypeDate
                    Return Date.Parse(strValue)
                Case VelreLor.UserInterface.Layout.FieldTypeEnum.cxFieldTypeDecimal
                    Return Decimal.Parse(strValue)
                Case VelreLor.UserInterface.Layout.FieldTypeEnum.cxFieldTypeDouble
                    Return Double.Parse(strValue)
                Case VelreLor.UserInterface.Layout.FieldTypeEnum.cxFieldTypeGUID
                    Dim gid As New Guid(strValue)
                    Return gid
                Case VelreLor.UserInterface.Layout.FieldTypeEnum.cxFieldTypeLong
                    Return CLng(strValue)
                Case VelreLor.UserInterface.Layout.FieldTypeEnum.cxFieldTypeShort
                    Return CShort(strValue)
                Case VelreLor.UserInterface.Layout.FieldTypeEnum.cxFieldTypeInteger
                    Return CInt(strValue)
                Case VelreLor.UserInterface.Layout.FieldTypeEnum.cxFieldTypeSingle
                    Return Single.Parse(strValue)
                Case Else
                    Return strValue
            End Select

        Catch
            Return dr(index)
        End Try

    End Function

    ''' <summary>
    ''' Turns the edited dataset into filter objects, reading columns 0 to 3 by position. A single
    ''' table gives a flat list of range filters. Several tables give an outer collection set to OR,
    ''' holding one nested collection per table in table order. Null values are skipped and leave
    ''' that filter value unset.
    ''' </summary>
    Public Function GetFilters() As CXFilters
        Dim dr As DataRow
        Dim objFilters As New CXFilters
        Dim objFilter As CXRangeFilter

        ' The flat shape for one table matches the non-collection branch of InitializeDS, so a
        ' one-group filter survives a round trip.
        If mobjDS.Tables.Count = 1 Then
            For Each dr In mobjDS.Tables(0).Rows
                objFilter = New CXRangeFilter
                objFilter.ColumnNameIncludeTableName = True
                objFilter.ColumnName = CType(dr(0), String)
                objFilter.Operator = CType(dr(1), ConditionOperator)
                If Not IsDBNull(dr(2)) Then objFilter.Value1 = GetValue(dr, 2)
                If Not IsDBNull(dr(3)) Then objFilter.Value2 = GetValue(dr, 3)

                objFilters.Add(objFilter)
            Next
        Else
            Dim i As Integer = 0
            Dim dt As DataTable
            Dim objSubFilters As CXFilters
            Dim objSubFilter As CXRangeFilter

            ' Groups are combined with OR. Conditions inside each nested collection keep that
            ' collection's own AndOrOper.
            objFilters.AndOrOper = CType(CXFilters.AndOrTypeConstants.cxFilterOr, CXFilters.AndOrTypeConstants)

            For Each dt In mobjDS.Tables
                objSubFilters = New CXFilters
                ' Index records each group's position, counting from zero in the order of the
                ' dataset's tables.
                objSubFilters.Index = i
                i += 1
                For Each dr In dt.Rows
                    objSubFilter = New CXRangeFilter
                    objSubFilter.ColumnNameIncludeTableName = True
                    objSubFilter.ColumnName = CType(dr(0), String)
                    objSubFilter.Operator = CType(dr(1), ConditionOperator)
                    If Not IsDBNull(dr(2)) Then objSubFilter.Value1 = GetValue(dr, 2)
                    If Not IsDBNull(dr(3)) Then objSubFilter.Value2 = GetValue(dr, 3)
                    objSubFilters.Add(objSubFilter)
                Next
                objFilters.Add(objSubFilters)
            Next

        End If

        Return objFilters
    End Function

    ''' <summary>
    ''' Rebuilds the whole dialog for one object type. It clears runtime controls, sets the title,
    ''' rebuilds the dataset and panels from the given filters, and adds the trailing page button.
    ''' LockWindowUpdate stops repainting during the rebuild, and the Finally block always releases
    ''' it and restores the cursor.
    ''' </summary>
    Public Sub Initialize(ByVal objApp As IWindowsAppManager, ByVal strObjectName As String, ByVal objFilters As CXFilters)
        Try
            Cursor.Current = Cursors.WaitCursor
            Refresh()
            UnManagedAPI.LockWindowUpdate(Handle)

            DeleteRuntimeControls()

            mstrObjectName = strObjectName
            mobjApp = objApp

            Dim objClass As CXObjectLay = mobjApp.GetLayout().CXObjectLays(mstrObjectName)

            Text = Strings.GetResourceString("Search") & objClass.ColCaptionText
            ' The panel's Tag is the y position where AddSearch places the next stacked field. It
            ' restarts at 2 on every rebuild.
            pnlMain.Tag = 2
            pnlMain.Visible = True
            ' Page buttons find their panel through Tag. EndEdit, tbPages_ButtonClick and
            ' DeleteRuntimeControls all rely on this link.
            tbbCriteria.Tag = pnlMain

            ' The default saved filter is used only when the caller passes no filters. The New
            ' Filter button passes an empty collection, so it too starts from the default filter
            ' when one is set.
            If objFilters.Count = 0 Then
                Dim strFilterName As String = GetDefaultFilter()
                If strFilterName <> String.Empty Then
                    ' LoadSavedFilter also sets mstrFilterName, so a later Save offers the default
                    ' filter's name.
                    objFilters = LoadSavedFilter(strFilterName)
                End If
            End If

            InitializeDS(objFilters)

            ' Called with no panel, this adds an untagged placeholder button. Clicking it in
            ' tbPages_ButtonClick creates a new OR group.
            AddButton()
        Finally
            UnManagedAPI.LockWindowUpdate(IntPtr.Zero)
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Handles three shapes. Empty gives one table listing every searchable field. A collection
    ''' gives one table per nested collection, with the first on pnlMain and the rest on new hidden
    ''' panels with their own page buttons. A flat list gives one table on pnlMain.
    ''' </summary>
    Private Sub InitializeDS(ByVal objFilters As CXFilters)
        mobjDS = New DataSet
        If objFilters.Count = 0 Then
            Dim dt As DataTable
            dt = BuildDataTable("Filters0")
            InitializeNewSingleFilter(dt, pnlMain)
        ElseIf objFilters.IsCollection Then
            For i As Integer = 0 To objFilters.Count - 1
                Dim objSubFilters As CXFilters
                Dim dt As DataTable = BuildDataTable("Filters" & i)
                objSubFilters = objFilters(i)
                If i = 0 Then
                    InitializeSingleFilter(objSubFilters, dt, pnlMain)
                Else
                    ' AddOrControls adds the panel's page button at once, so the page buttons
                    ' follow group order.
                    InitializeSingleFilter(objSubFilters, dt, AddOrControls())
                End If
            Next
        Else
            Dim dt As DataTable
            dt = BuildDataTable("Filters0")
            InitializeSingleFilter(objFilters, dt, pnlMain)
        End If
    End Sub

    ''' <summary>
    ''' Creates a hidden panel for an extra OR group together with the page button that shows it.
    ''' </summary>
    Private Function AddOrControls() As System.Windows.Forms.Panel
        Dim pnl As Panel

        pnl = AddPanel()
        AddButton(pnl)

        Return pnl
    End Function

    ''' <summary>
    ''' A button with a panel gets the "Or" resource text. The trailing placeholder gets "MoreOr"
    ''' and no Tag, and that missing Tag is how other methods tell the placeholder apart.
    ''' </summary>
    Private Function AddButton(Optional ByVal pnl As Panel = Nothing) As ToolBarButton
        Dim Button As ToolBarButton
        Dim strToolTip As String

        If Not pnl Is Nothing Then
            strToolTip = Strings.GetResourceString("Or")
        Else
            strToolTip = Strings.GetResourceString("MoreOr")
        End If

        Button = New ToolBarButton(strToolTip)
        Button.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        tbPages.Buttons.Add(Button)
        Button.ImageIndex = 2

        If Not pnl Is Nothing Then
            Button.Tag = pnl
        End If
        Return Button
    End Function

    ''' <summary>
    ''' Sets the new panel's TabIndex past existing content by adding 1 plus the child count of each
    ''' Panel on the form. For example, pnlMain with 5 fields and Panel1 with 2 buttons gives
    ''' (1+5)+(1+2) = 9. The panel is not docked; it copies pnlMain's bounds at the moment it is
    ''' created.
    ''' </summary>
    Private Function AddPanel() As Panel
        Dim ctl As Control
        Dim iTabID As Integer
        Dim pnl As New Panel()
        For Each ctl In Me.Controls
            If TypeOf ctl Is Panel Then
                iTabID = iTabID + 1 + ctl.Controls.Count
            End If
        Next
        pnl.TabIndex = iTabID
        Controls.Add(pnl)
        pnl.Visible = False
        pnl.Location = pnlMain.Location
        pnl.Size = pnlMain.Size
        pnl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        pnl.AutoScroll = True
        ' Starting y position for stacked fields, the same as pnlMain.
        pnl.Tag = 2
        Return pnl
    End Function

    ''' <summary>
    ''' Fills a table with one row for every searchable column of the object, using its default
    ''' operator and null values, then adds a bound search field control for each row. IsDateType is
    ''' true only for date and date-time pickers.
    ''' </summary>
    Private Sub InitializeNewSingleFilter(ByRef dt As DataTable, ByVal pnl As Panel)
        Dim ctl As Control
        Dim dr As DataRow
        Dim objApp As CXLayoutFile = mobjApp.GetLayout()

        Dim objClass As CXObjectLay = objApp.CXObjectLays(mstrObjectName)
        Dim objFld As CXField

        For Each objFld In objClass.Columns
            If Not objFld.NotSearchable Then
                dr = dt.NewRow()
                dr(0) = objFld.DBNameIncludeTableName
                dr(1) = objFld.DefaultSearchOperator
                dr(4) = objFld.FieldCaptionText
                Select Case objFld.FieldControlCategory
                    Case FieldControlCategoryEnum.cxFieldControlDatePicker, FieldControlCategoryEnum.cxFieldControlDateTimePicker
                        dr(5) = True
                    Case Else
                        dr(5) = False
                End Select
                dr(6) = objFld.FieldType
                dt.Rows.Add(dr)
                ' The view has no sort or filter here, so its last item is the row just added.
                AddSearch(dt.DefaultView.Item(dt.DefaultView.Count - 1), objFld, pnl)
            End If
        Next

        For Each ctl In pnl.Controls
            If TypeOf ctl Is CXSearchField Then
                CType(ctl, CXSearchField).SizeIt()
            End If
        Next

        ' The table joins the dataset only after all its rows exist. From then on GetFilters and
        ' Save include it.
        mobjDS.Tables.Add(dt)
    End Sub

    ''' <summary>
    ''' Rebuilds one group from saved conditions. Each condition's column is looked up in the
    ''' layout, and conditions on fields that are no longer searchable are dropped. Layout is
    ''' suspended while controls are added and resumed at the end.
    ''' </summary>
    Private Sub InitializeSingleFilter(ByVal objFilters As CXFilters, ByRef dt As DataTable, ByVal pnl As Panel)
        pnl.SuspendLayout()
        Dim ctl As Control
        Dim dr As DataRow
        Dim objApp As CXLayoutFile = mobjApp.GetLayout()

        Dim objClass As CXObjectLay = objApp.CXObjectLays(mstrObjectName)
        Dim objFilter As CXRangeFilter
        Dim objFld As CXField

        For Each objFilter In objFilters
            objFld = objClass.Columns(objClass.GetNameByFieldNameIncludeTableName(objFilter.ColumnName))
            If Not objFld.NotSearchable Then
                dr = dt.NewRow()
                dr(0) = objFilter.ColumnName
                dr(1) = objFilter.Operator
                ' Values go into String columns and are stored as text; GetValue converts them
                ' back when GetFilters runs.
                dr(2) = objFilter.Value1
                dr(3) = objFilter.Value2
                dr(4) = objFld.FieldCaptionText
                Select Case objFld.FieldControlCategory
                    Case FieldControlCategoryEnum.cxFieldControlDatePicker, FieldControlCategoryEnum.cxFieldControlDateTimePicker
                        dr(5) = True
                    Case Else
                        dr(5) = False
                End Select
                dr(6) = objFld.FieldType
                dt.Rows.Add(dr)
                AddSearch(dt.DefaultView.Item(dt.DefaultView.Count - 1), objFld, pnl)
            End If
        Next

        For Each ctl In pnl.Controls
            If TypeOf ctl Is CXSearchField Then
                CType(ctl, CXSearchField).SizeIt()
            End If
        Next
        mobjDS.Tables.Add(dt)

        pnl.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Defines the fixed column order that GetFilters and GetValue read by index. The order is 0
    ''' ColumnName, 1 Operator, 2 Value1, 3 Value2, 4 ColumnCaption, 5 IsDateType, 6 DataType. On
    ''' error it shows a message box and still returns the table.
    ''' </summary>
    Friend Shared Function BuildDataTable(ByVal strTableName As String) As DataTable
        Dim dt As New DataTable
        Dim ColumnName As DataColumn
        Dim ColumnCaption As DataColumn
        Dim IsDateType As DataColumn
        Dim DataType As DataColumn
        Dim [Operator] As DataColumn
        Dim Value1 As DataColumn
        Dim Value2 As DataColumn

        Try
            ColumnName = New DataColumn
            With ColumnName
                .AllowDBNull = False
                .ColumnName = "ColumnName"
                .DataType = Type.GetType("System.String")
            End With
            dt.Columns.Add(ColumnName)

            [Operator] = New DataColumn
            With [Operator]
                .AllowDBNull = False
                .ColumnName = "Operator"
                .DataType = Type.GetType("System.Int32")
            End With
            dt.Columns.Add([Operator])

            Value1 = New DataColumn
            With Value1
                .AllowDBNull = True
                .ColumnName = "Value1"
                .DataType = Type.GetType("System.String")
            End With
            dt.Columns.Add(Value1)

            Value2 = New DataColumn
            With Value2
                .AllowDBNull = True
                .ColumnName = "Value2"
                .DataType = Type.GetType("System.String")
            End With
            dt.Columns.Add(Value2)

            ColumnCaption = New DataColumn
            With ColumnCaption
                .AllowDBNull = True
                .ColumnName = "ColumnCaption"
                .DataType = Type.GetType("System.String")
            End With
            dt.Columns.Add(ColumnCaption)

            IsDateType = New DataColumn
            With IsDateType
                .AllowDBNull = True
                .ColumnName = "IsDateType"
                .DataType = Type.GetType("System.Boolean")
            End With
            dt.Columns.Add(IsDateType)

            DataType = New DataColumn
            With DataType
                .AllowDBNull = True
                .ColumnName = "DataType"
                ' Holds the FieldTypeEnum value that GetValue switches on.
                .DataType = Type.GetType("System.Int16")
            End With
            dt.Columns.Add(DataType)

            dt.TableName = strTableName

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Places and binds one search field control. When all four layout coordinates are zero, fields
    ''' stack at x=4 from the panel's Tag with size 456x24. For example, Tag 2 puts the first field
    ''' at y=2, the second at 26 and the third at 50. Otherwise the layout's own position and size
    ''' are used.
    ''' </summary>
    Private Sub AddSearch(ByVal row As DataRowView, ByVal objFld As CXField, ByVal pnl As Panel)
        Dim ctl As New CXSearchField
        Dim bUseDefaults As Boolean
        ' Defaults apply only when every one of the four values is zero; any non-zero value means
        ' all four are taken as given.
        bUseDefaults = objFld.SearchFieldTop = 0 And objFld.SearchFieldLeft = 0 And _
                                                    objFld.SearchFieldWidth = 0 And objFld.SearchFieldHeight = 0
        ctl.TabIndex = pnl.TabIndex + pnl.Controls.Count + 1
        pnl.Controls.Add(ctl)
        If bUseDefaults Then
            ctl.Location = New System.Drawing.Point(4, CInt(pnl.Tag))
        Else
            ctl.Location = New System.Drawing.Point(objFld.SearchFieldLeft, objFld.SearchFieldTop)
        End If
        ' The Tag advances even for fields placed explicitly, so later stacked fields leave a
        ' 24-pixel slot for each of them.
        pnl.Tag = CInt(pnl.Tag) + 24
        If bUseDefaults Then
            ctl.Size = New System.Drawing.Size(456, 24)
        Else
            ctl.Size = New System.Drawing.Size(objFld.SearchFieldWidth, objFld.SearchFieldHeight)
        End If
        ctl.Visible = True
        ctl.Initialize(row, objFld, _
            GetLookup(CType(row("ColumnName"), String)))
    End Sub

    ''' <summary>
    ''' Dispatches on the button's ImageIndex rather than the button itself: 0 is New, 1 is Open and
    ''' 3 is Save. Changing those image indexes in the designer changes which action runs. EndEdit
    ''' first pushes pending control edits into the rows.
    ''' </summary>
    Private Sub tbMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
        Handles tbMain.ButtonClick
        Select Case e.Button.ImageIndex
            Case 0
                EndEdit()
                Initialize(mobjApp, mstrObjectName, New CXFilters)
            Case 1
                Open()
            Case 3
                EndEdit()
                Me.Save()
        End Select
    End Sub

    ''' <summary>
    ''' A cache hit returns a view over a copy of the cached table, so each control can filter its
    ''' own copy. A miss throws on the null entry, which is caught, and combo fields then fetch all
    ''' lookup data through a new business object. Other fields, and failed fetches, get Nothing,
    ''' and a failed fetch is not cached.
    ''' </summary>
    Private Function GetLookup(ByVal strFieldName As String) As DataView
        Dim objDV As DataView
        Try
            objDV = CType(mobjLookups(strFieldName), DataView).Table.Copy.DefaultView
            If Not objDV Is Nothing Then
                Return objDV
            End If
        Catch
        End Try
        Dim objClass As CXObjectLay = mobjApp.GetLayout().CXObjectLays(mstrObjectName)
        Dim objFld As CXField
        objFld = objClass.Columns(objClass.GetNameByFieldNameIncludeTableName(strFieldName))

        If objFld.FieldControlCategory = FieldControlCategoryEnum.cxFieldControlComboBox Then
            Try
                objDV = objFld.FieldLookupDomain(mobjApp.CreateObjectEx(mstrObjectName), CXLookupCallTypeConstants.cxFetchAllLookupData)
                objDV.RowFilter = String.Empty
                ' The first caller receives the cached view itself; later callers get copies.
                mobjLookups.Add(strFieldName, objDV)
                Return objDV
            Catch
                Return Nothing
            End Try
        Else
            Return Nothing
        End If
    End Function

#End Region

#Region "Save/Load Filters"

    ''' <summary>
    ''' Pushes each control's value into its bound row by validating and calling UpdateData on every
    ''' search field of every tagged panel. The untagged placeholder button leaves the panel null,
    ''' and the resulting exception is caught, so that button is skipped.
    ''' </summary>
    Private Sub EndEdit()
        Dim objPanel As Panel
        Dim objTBB As ToolBarButton
        Dim objCtl As Control
        For Each objTBB In tbPages.Buttons
            Try
                objPanel = objTBB.Tag

                For Each objCtl In objPanel.Controls
                    If TypeOf objCtl Is CXSearchField Then
                        CType(objCtl, ContainerControl).Validate()
                        CType(objCtl, CXSearchField).UpdateData()
                    End If
                Next
            Catch

            End Try
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        EndEdit()
    End Sub

    ''' <summary>
    ''' Makes the page toolbar behave as tabs: the clicked button's panel is shown, and every other
    ''' button is released and its panel hidden. Clicking the placeholder fails the cast, and the
    ''' Catch block builds a new group. For example, with Filters, one Or button and the
    ''' placeholder, the count is 3 and the new table is named "Filters2".
    ''' </summary>
    Private Sub tbPages_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbPages.ButtonClick
        Dim Button As ToolBarButton
        Dim TB As ToolBarButton = e.Button
        Dim objPanel As Panel
        Dim dt As DataTable
        ' Forced down so that clicking the page already shown does not toggle it off.
        TB.Pushed = True

        Try

            Cursor.Current = Cursors.WaitCursor
            Refresh()
            UnManagedAPI.LockWindowUpdate(Handle)
            For Each Button In tbPages.Buttons
                If Button Is TB Then
                    Try
                        objPanel = Button.Tag
                        objPanel.Visible = True
                    Catch
                        objPanel = AddPanel()
                        dt = BuildDataTable("Filters" & tbPages.Buttons.Count - 1)
                        InitializeNewSingleFilter(dt, objPanel)
                        ' The placeholder becomes a real group button, and AddButton appends a new
                        ' placeholder after it.
                        Button.Text = "Or.."
                        Button.Tag = objPanel
                        AddButton()
                        objPanel.Visible = True
                    End Try
                Else
                    Button.Pushed = False
                    Try
                        objPanel = Button.Tag
                        objPanel.Visible = False
                    Catch
                    End Try
                End If
            Next
        Finally
            UnManagedAPI.LockWindowUpdate(IntPtr.Zero)
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a name and a default flag, then stores the whole dataset as XML bytes in a registry
    ''' value named after the filter. An existing value of the same name is overwritten.
    ''' </summary>
    Private Sub Save()
        Dim objFrm As New frmSave
        objFrm.FilterName = mstrFilterName
        If objFrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            mstrFilterName = objFrm.FilterName

            Dim bDefault As Boolean = objFrm.DefaultFilter

            Dim stm As New System.IO.MemoryStream
            ' The schema is written so that ReadXml can restore the column types and the separate
            ' Filters tables that mark the OR groups.
            mobjDS.WriteXml(stm, XmlWriteMode.WriteSchema)

            Dim objReg As Microsoft.Win32.RegistryKey = Registry.CurrentUser.CreateSubKey(GetPath)
            objReg.SetValue(mstrFilterName, stm.ToArray)
            objReg.Close()

            If bDefault Then SetDefault(mstrFilterName)
        End If
        objFrm.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the filter name into the reserved default value, replacing any earlier default for
    ''' this object type.
    ''' </summary>
    Private Sub SetDefault(ByVal strFilterName As String)
        Dim objReg As Microsoft.Win32.RegistryKey = Registry.CurrentUser.CreateSubKey(GetPath)
        objReg.SetValue(CON_DEFAULT_FILTER, strFilterName)
        objReg.Close()
    End Sub

    ''' <summary>
    ''' Handler for the open dialog's DeleteFilter event. It also clears the default marker when the
    ''' deleted filter was the default, comparing names without regard to case.
    ''' </summary>
    Private Sub Delete(ByVal strFilterName As String)
        Dim objReg As Microsoft.Win32.RegistryKey = Registry.CurrentUser.CreateSubKey(GetPath)
        objReg.DeleteValue(strFilterName)
        If GetDefaultFilter.ToLower = strFilterName.ToLower Then objReg.DeleteValue(CON_DEFAULT_FILTER)
        objReg.Close()
    End Sub

    Private Sub DefaultFilter(ByVal strFilterName As String)
        SetDefault(strFilterName)
    End Sub

    ''' <summary>
    ''' An empty string means no default. A missing key makes the read throw, and the Catch block
    ''' turns that into empty as well.
    ''' </summary>
    Private Function GetDefaultFilter() As String
        Dim objReg As Microsoft.Win32.RegistryKey
        Try
            objReg = Registry.CurrentUser.OpenSubKey(GetPath)
            Dim strValue As String = CType(objReg.GetValue(CON_DEFAULT_FILTER, String.Empty), String)
            objReg.Close()
            Return strValue
        Catch
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Reads the named bytes, replaces mobjDS with their contents and returns them as filters.
    ''' Initialize then rebuilds mobjDS from those filters.
    ''' </summary>
    Private Function LoadSavedFilter(ByVal strFilterName As String) As CXFilters
        Dim bytes As Byte()
        Dim objReg As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey(GetPath)

        mstrFilterName = strFilterName
        bytes = CType(objReg.GetValue(mstrFilterName, bytes), Byte())
        objReg.Close()

        Dim stm As New System.IO.MemoryStream(bytes)
        mobjDS = Nothing
        mobjDS = New DataSet()
        mobjDS.ReadXml(stm, XmlReadMode.Auto)
        Return GetFilters()
    End Function

    ''' <summary>
    ''' Lists the value names under the filters key, including the default marker, in the open
    ''' dialog and wires its delete and default events for the dialog's lifetime. On OK it loads the
    ''' chosen dataset and rebuilds the form from it. Any exception leaves the form as it was, and
    ''' the Finally block always unwires the handlers.
    ''' </summary>
    Private Sub Open()
        Dim objFrm As New frmOpen
        Dim objReg As Microsoft.Win32.RegistryKey = Nothing
        Try
            objReg = Registry.CurrentUser.OpenSubKey(GetPath)
            Dim strDefaultFilter As String = CType(objReg.GetValue(CON_DEFAULT_FILTER, String.Empty), String)
            objFrm.Initialize(objReg.GetValueNames, strDefaultFilter)
            AddHandler objFrm.DeleteFilter, AddressOf Me.Delete
            AddHandler objFrm.DefaultFilter, AddressOf Me.DefaultFilter
            If objFrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Dim bytes As Byte()
                mstrFilterName = objFrm.SelectedFilter
                bytes = CType(objReg.GetValue(mstrFilterName, bytes), Byte())

                Dim stm As New System.IO.MemoryStream(bytes)
                Dim objDS As New DataSet()
                objDS.ReadXml(stm, XmlReadMode.Auto)
                mobjDS = objDS

                ' The filters passed in are not empty, so Initialize skips the default filter and
                ' shows the chosen one.
                Initialize(mobjApp, mstrObjectName, GetFilters())
            End If
        Catch
        Finally
            RemoveHandler objFrm.DeleteFilter, AddressOf Me.Delete
            RemoveHandler objFrm.DefaultFilter, AddressOf Me.DefaultFilter
            If Not objReg Is Nothing Then objReg.Close()
            objFrm.Dispose()

        End Try
    End Sub

#End Region

#Region "Run Time Controls Handling"

    ''' <summary>
    ''' Resets the lookup cache and label width, then walks the page buttons from last to first. It
    ''' disposes every field on each tagged panel and every runtime panel, and removes and disposes
    ''' each button, stopping at the designer's Filters button.
    ''' </summary>
    Private Sub DeleteRuntimeControls()
        Dim ToolBarBtn As ToolBarButton
        Dim ctlpnl As Panel
        Dim ctl As Control

        mobjLookups = Nothing
        mobjLookups = New Hashtable
        mintMaxLabelWidth = 0

        While tbPages.Buttons.Count > 0
            ToolBarBtn = CType(tbPages.Buttons.Item(tbPages.Buttons.Count - 1), ToolBarButton)
            Try
                ctlpnl = CType(ToolBarBtn.Tag, Panel)
                While ctlpnl.Controls.Count > 0
                    ctl = ctlpnl.Controls.Item(0)
                    ctlpnl.Controls.Remove(ctl)
                    ctl.Dispose()
                    ctl = Nothing
                End While
                ' pnlMain comes from the designer and is reused for the first group, so only its
                ' fields are removed.
                If ctlpnl Is pnlMain Then ' do nothing
                Else ' Not pnlMain, then dispose
                    Controls.Remove(ctlpnl)
                    ctlpnl.Dispose()
                End If
            Catch
            End Try

            ' The Filters button is the first one, so reaching it ends the walk. It is left pushed
            ' so the first page is selected after a rebuild.
            If ToolBarBtn Is tbbCriteria Then
                ToolBarBtn.Pushed = True
                Exit While
            Else
                tbPages.Buttons.Remove(ToolBarBtn)
                ToolBarBtn.Dispose()
            End If
        End While

    End Sub

#End Region

#Region "Form Handling"

    ''' <summary>
    ''' Calls SizeIt on every search field of every panel so the fields adjust after the form
    ''' changes size.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        Dim ctlSearchPanel As Control
        Dim ctl As Control

        For Each ctlSearchPanel In Controls
            If TypeOf ctlSearchPanel Is Panel Then
                For Each ctl In ctlSearchPanel.Controls
                    If TypeOf ctl Is CXSearchField Then
                        CType(ctl, CXSearchField).SizeIt()
                    End If
                Next
            End If
        Next
    End Sub

#End Region

#Region "Form Handling"

    ''' <summary>
    ''' Replaces the designer's fixed captions with resource strings.
    ''' </summary>
    Private Sub CXSearchForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cmdOK.Text = Strings.GetResourceString("OK")
        Me.cmdCancel.Text = Strings.GetResourceString("Cancel")

        tbbCriteria.Text = Strings.GetResourceString("Filters")
        tbbOpen.Text = Strings.GetResourceString("OpenSavedFilter")
        tbbSave.Text = Strings.GetResourceString("SaveFilter")
        tbbNew.Text = Strings.GetResourceString("NewFilter")
    End Sub

    ''' <summary>
    ''' Runs after the base class raises Closed, then removes all runtime controls. mobjDS is not
    ''' cleared here, so GetFilters can still read the last dataset after the dialog closes.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Mono closes a modal dialog before the OK button's Click runs, so the edits are committed here too.
        If DialogResult = DialogResult.OK Then EndEdit()
        mobjLookups = Nothing
        MyBase.OnClosed(e)
        DeleteRuntimeControls()
    End Sub

#End Region

End Class
End Namespace
