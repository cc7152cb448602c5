Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.Configuration

''' <summary>
''' Base for the portal modules. Per-user values live in Session or ViewState under keys built from
''' a type name plus a suffix, and the shared CXMainProxy is reached through Proxy.
''' </summary>
Public Class CXWebFormBase
    Inherits Global.DotNetNuke.Entities.Modules.PortalModuleBase
    Implements ICXWebBase

    ''' <summary>
    ''' The application root is read from AppSettings once per session and then cached in Session
    ''' under "StringRoot", which is the String type name plus "Root".
    ''' </summary>
    Public Function GetRoot() As String Implements ICXWebBase.GetRoot
        Dim objRoot As Object = GetValueFromSession(GetType(String), True, "Root")
        Dim strRoot As String
        If objRoot Is Nothing Then
            strRoot = ConfigurationSettings.AppSettings("Root")
            SetValueToSession(strRoot, True, "Root")
        Else
            strRoot = CType(objRoot, String)
        End If

        Return strRoot
    End Function
    Public Shared Function GetGlobalResourceString(ByVal name As String) As String
        Return VelreLor.ASPNet.Resources.Strings.GetResourceString(name)
    End Function


    ''' <summary>
    ''' The key is curType.Name &amp; sSubfix; for example, GetType(Hashtable) with suffix
    ''' "grdLines" reads "HashtablegrdLines". bGlobal picks Session, which lasts across the user's
    ''' pages; otherwise ViewState is used, which round-trips with this control. Any exception
    ''' returns Nothing.
    ''' </summary>
    Protected Function GetValueFromSession(ByVal curType As Type, Optional ByVal bGlobal As Boolean = False, Optional ByVal sSubfix As String = "") As Object
        Try
            If bGlobal Then
                Return Session(curType.Name & sSubfix)
            Else
                Return ViewState(curType.Name & sSubfix)
            End If
        Catch
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' The key comes from Value's runtime type, so readers must pass that same type to
    ''' GetValueFromSession. A Nothing value fails on GetType and is dropped by the Catch, so this
    ''' method cannot clear an entry.
    ''' </summary>
    Protected Sub SetValueToSession(ByVal Value As Object, Optional ByVal bGlobal As Boolean = False, Optional ByVal sSubfix As String = "")
        Try
            If bGlobal Then
                Session(Value.GetType.Name & sSubfix) = Value
            Else
                ViewState(Value.GetType.Name & sSubfix) = Value
            End If
        Catch
        End Try
    End Sub

    Protected Function MakeObjectKeys(ByVal objBO As BusinessObject.BusinessBaseDerived) As Hashtable
        Return ReflectionHelper.MakeObjectKeys(objBO)
    End Function

    ''' <summary>
    ''' A new object has no stored keys, so the grid's entry is cleared directly, using the same
    ''' "Hashtable" plus grid ID key that SetValueToSession builds for an existing object's key
    ''' table.
    ''' </summary>
    Protected Sub SaveGridKeys(ByVal objGrid As System.Web.UI.Control, ByVal objBO As BusinessObject.BusinessBaseDerived)
        If objBO.IsNew Then
            ViewState(GetType(Hashtable).Name & objGrid.ID) = Nothing
        Else
            SetValueToSession(MakeObjectKeys(objBO), False, objGrid.ID)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when no keys were saved for this grid or when the last object saved was new.
    ''' </summary>
    Protected Function LoadGridKeys(ByVal objGrid As System.Web.UI.Control) As Hashtable
        Return CType(GetValueFromSession(GetType(Hashtable), False, objGrid.ID), Hashtable)
    End Function

    Public Overridable ReadOnly Property ObjectType() As Type Implements ICXWebBase.ObjectType
        Get
        End Get
    End Property

    Public ReadOnly Property Proxy() As IApplicationManager Implements ICXWebBase.Proxy
        Get
            ' There is one CXMainProxy per session, stored under "CXMainProxy". Whichever form
            ' asks first builds it, so its resource managers and layout come from that form's
            ' types.
            Dim WebProxy As CXMainProxy = CType(GetValueFromSession(GetType(CXMainProxy), True), CXMainProxy)
            If WebProxy Is Nothing Then
                WebProxy = New CXMainProxy(Me)

                SetValueToSession(WebProxy, True)
            End If
            Return WebProxy
        End Get
    End Property

End Class

Public Class CXWebDataForm
    Inherits CXWebFormBase
    Protected Const CON_SORT_FIELD As String = "_SortField"
    Protected Const CON_PREFIX As String = "_"
    Protected Const CON_TABGRID_SELECTEDINDEX As String = "tabGridSelectedIndex"

    ''' <summary>
    ''' The business type comes from the loaded collection; with no DataSource the getter falls
    ''' through and returns Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type
        Get
            If DataSource IsNot Nothing Then
                Return DataSource.BusinessType
            End If
        End Get
    End Property

    ''' <summary>
    ''' Read from ViewState under "CXFilters". When nothing is stored, a fresh empty instance is
    ''' returned but not saved, so changes made to it persist only once they are assigned back
    ''' through the setter.
    ''' </summary>
    Public Property Filters() As CXFilters
        Get
            Dim objFilters As CXFilters = CType(GetValueFromSession(GetType(CXFilters)), CXFilters)
            If objFilters Is Nothing Then
                objFilters = New CXFilters
            End If
            Return objFilters
        End Get
        Set(ByVal Value As CXFilters)
            SetValueToSession(Value)
        End Set
    End Property

    ''' <summary>
    ''' Held only for the current request; RefreshData reloads it.
    ''' </summary>
    Private mobjDataSource As BusinessCollectionBaseDerived
    Public Property DataSource() As BusinessCollectionBaseDerived
        Get
            Return mobjDataSource
        End Get
        Set(ByVal Value As BusinessCollectionBaseDerived)
            mobjDataSource = Value
        End Set
    End Property

    ''' <summary>
    ''' Calls the business type's Shared LoadList(filters, level) by reflection, then reapplies the
    ''' sort the user last chose for that collection type.
    ''' </summary>
    Protected Overridable Sub RefreshData(Optional ByVal nLevel As Integer = 0)
        DataSource = CType(ReflectionHelper.CallStaticMethod(ObjectType, "LoadList", Filters, nLevel), BusinessCollectionBaseDerived)
        SortCol(DataSource)
    End Sub

    Protected Overridable Sub DoDataBind()
    End Sub

    Protected Overridable Sub DoFormatPage()
    End Sub

    ''' <summary>
    ''' Data is loaded first, then the page is formatted, then bound, so the bind sees both the
    ''' fresh data and the formatted page.
    ''' </summary>
    Protected Sub DoRefreshPage()
        RefreshData(0)
        DoFormatPage()
        DoDataBind()
    End Sub

    ''' <summary>
    ''' Reads the field saved by ProcessSortExpression under "String_" &amp; collection type name
    ''' &amp; "_SortField". If none is saved, CStr of Nothing is empty and the list keeps its load
    ''' order. An unset direction reads as 0, which is Ascending.
    ''' </summary>
    Protected Sub SortCol(ByVal obj As BusinessCollectionBaseDerived)
        Dim strSortExpr As String = CStr(GetValueFromSession(GetType(String), False, CON_PREFIX & obj.GetType.Name & CON_SORT_FIELD))
        Dim iDirection As Integer
        Dim objPropDesc As ComponentModel.PropertyDescriptor
        Dim objPropDescCol As ComponentModel.PropertyDescriptorCollection

        If strSortExpr = String.Empty Then Exit Sub

        iDirection = CInt(GetValueFromSession(GetType(ComponentModel.ListSortDirection), False, CON_PREFIX & obj.GetType.Name & strSortExpr))
        objPropDescCol = ComponentModel.TypeDescriptor.GetProperties(obj.BusinessType)
        ' Property names are matched case-insensitively; a saved field with no matching property
        ' leaves the list unsorted.
        For Each objPropDesc In objPropDescCol
            If String.Compare(strSortExpr, objPropDesc.Name, True) = 0 Then
                CType(obj, ComponentModel.IBindingList).ApplySort(objPropDesc, CType(iDirection, ComponentModel.ListSortDirection))
                Exit Sub
            End If
        Next
    End Sub


    ''' <summary>
    ''' The sender ID is expected to hold a layout object name, "___", the field name, then one more
    ''' character that is dropped. For "Customer___CountryX", the field "Country" is looked up in
    ''' the "Customer" layout. The lookup view's first column supplies the values and its second the
    ''' display text.
    ''' </summary>
    Public Sub LoadLookup(ByVal sender As Object, ByVal e As EventArgs)

        Dim lc As ListControl    ' List Control
        Dim asArr() As String = Split(CType(sender, System.Web.UI.Control).ID, "___")
        Dim sFld As String = asArr(1)
        Dim appProxy As IApplicationManager = Me.Proxy
        sFld = sFld.Substring(0, sFld.Length - 1)
        Dim objFld As CXField = appProxy.GetLayout.CXObjectLays(asArr(0)).Columns(sFld)
        Dim lkSet As System.Data.DataView = objFld.FieldLookupDomain
        lc = CType(sender, ListControl)
        lc.DataSource = lkSet
        lc.DataValueField = lkSet.Table.Columns(0).ColumnName
        lc.DataTextField = lkSet.Table.Columns(1).ColumnName
        ' Bind errors are swallowed, so a failing lookup does not stop the page.
        Try
            lc.DataBind()
        Catch
        End Try
    End Sub

    Public Function GetLookupDomain(ByVal objFld As CXField) As System.Data.DataView
        Return objFld.FieldLookupDomain()
    End Function

    ''' <summary>
    ''' Toggles the direction stored for this field: an unset or Ascending (0) entry becomes
    ''' Descending, and anything else becomes Ascending. So the first click on a column sorts
    ''' descending and the next sorts ascending. curType must be the collection's type, because
    ''' SortCol builds its keys from obj.GetType.Name.
    ''' </summary>
    Protected Sub ProcessSortExpression(ByVal objGrid As DataGrid, ByVal curType As Type, ByVal strNewSortExpr As String)
        Dim iDirection As ComponentModel.ListSortDirection = CType(GetValueFromSession(GetType(ComponentModel.ListSortDirection), False, CON_PREFIX & curType.Name & strNewSortExpr), ComponentModel.ListSortDirection)
        Dim strOldSortExpr As String
        'set direction for new property
        If iDirection = 0 Then
            iDirection = ComponentModel.ListSortDirection.Descending
        Else
            iDirection = ComponentModel.ListSortDirection.Ascending
        End If

        'get old sort expression
        strOldSortExpr = CStr(GetValueFromSession(GetType(String), False, CON_PREFIX & curType.Name & CON_SORT_FIELD))
        'set new sort field/property
        SetValueToSession(strNewSortExpr, False, CON_PREFIX & curType.Name & CON_SORT_FIELD)
        ' Direction is kept per field, so going back to an earlier column toggles from the
        ' direction it last had.
        SetValueToSession(iDirection, False, CON_PREFIX & curType.Name & strNewSortExpr)
        ' A row open for edit is closed, since another record takes its place in the new order.
        objGrid.EditItemIndex = -1
    End Sub

    ''' <summary>
    ''' Appends a direction marker to the header of the column whose SortExpression equals the saved
    ''' field. This comparison is case-sensitive, unlike the one in SortCol.
    ''' </summary>
    Protected Sub ShowSorted(ByVal objGrid As DataGrid, ByVal curType As Type)
        Dim strSortField As String = CStr(GetValueFromSession(GetType(String), False, CON_PREFIX & curType.Name & CON_SORT_FIELD))
        Dim i As Integer
        Dim iDirection As ComponentModel.ListSortDirection
        Dim strHeader As String
        Dim objCol As DataGridColumn
        If strSortField = String.Empty Then Exit Sub

        iDirection = CType(GetValueFromSession(GetType(ComponentModel.ListSortDirection), False, CON_PREFIX & curType.Name & strSortField), ComponentModel.ListSortDirection)
        For i = 0 To objGrid.Columns.Count - 1
            objCol = objGrid.Columns(i)
            ' The marker of an earlier sort, kept in view state, is taken off first.
            objCol.HeaderText = System.Text.RegularExpressions.Regex.Replace(objCol.HeaderText, "<span style=""font-family:webdings;[^<]*</span>", "")
            If objCol.SortExpression = strSortField Then
                strHeader = objCol.HeaderText
                ' For headers wrapped in a nobr element, the marker goes inside that element so it
                ' stays on the same line as the text.
                If strHeader.IndexOf("</nobr>") > 0 Then
                    strHeader = Replace(strHeader, "</nobr>", "{0}</nobr>")
                Else
                    strHeader = strHeader & "{0}"
                End If
                If iDirection = ComponentModel.ListSortDirection.Ascending Then
                    objCol.HeaderText = String.Format(strHeader, "<span style=""font-family:webdings;font-size:X-Small;""> 5</span>")
                Else
                    objCol.HeaderText = String.Format(strHeader, "<span style=""font-family:webdings;font-size:X-Small;""> 6</span>")
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' True gives the root plus the CheckBoxImage setting; False gives an empty string rather than
    ''' an image URL.
    ''' </summary>
    Public Function GetCheckBox(ByVal Value As Boolean) As String
        If Value Then
            Return GetRoot() + ConfigurationSettings.AppSettings("CheckBoxImage")
        Else
            Return ""
        End If
    End Function

    Protected Overrides Sub OnInit(ByVal e As System.EventArgs)
        MyBase.OnInit(e)
        ' Selects the configuration by the proxy's ID_CONFIGNAME resource on every init. This
        ' touches Proxy, so the session's proxy is created here if it does not exist yet.
        ConfigurationSettings.SetConfigName(Me.Proxy.LoadResString("ID_CONFIGNAME"))
        AddHandler Me.Error, AddressOf CXWebFormBase_Error
    End Sub


    ''' <summary>
    ''' Hands the last server error to DotNetNuke's module exception handling.
    ''' </summary>
    Protected Sub CXWebFormBase_Error(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim exc As Exception = Server.GetLastError
        Global.DotNetNuke.Services.Exceptions.Exceptions.ProcessModuleLoadException(Me, exc)
    End Sub

    ''' <summary>
    ''' Finds the grid that holds the clicked button, reloads the data, appends a new item and puts
    ''' the grid into edit mode on it. If the button has an ObjectPropertyName attribute, it names a
    ''' collection property on the first loaded item to add into instead of DataSource.
    ''' </summary>
    Protected Sub OnAddNewRow(ByVal sender As Object, ByVal e As EventArgs)
        Dim objCtrl As LinkButton = CType(sender, LinkButton)
        Dim objContainer As Control = objCtrl.Parent
        Do While TypeOf (objContainer) IsNot DataGrid
            objContainer = objContainer.Parent
        Loop
        Dim sObjPropName As String
        Try
            ' A missing attribute returns Nothing and ToString throws, which the Catch turns into
            ' an empty name.
            sObjPropName = objCtrl.Attributes("ObjectPropertyName").ToString
        Catch
            sObjPropName = String.Empty
        End Try
        RefreshData()
        'RefreshData will bind objects to DataSource
        Dim col As BusinessCollectionBaseDerived
        If sObjPropName = String.Empty Then
            col = DataSource
        Else
            col = CType(ReflectionHelper.GetPropertyValue(CType(DataSource, IList)(0), sObjPropName), BusinessCollectionBaseDerived)
        End If
        ' AddNew returns a new object, so SaveGridKeys clears this grid's stored keys.
        SaveGridKeys(objContainer, CType(CType(col, ComponentModel.IBindingList).AddNew(), BusinessBaseDerived))

        Dim objGrid As DataGrid = CType(objContainer, DataGrid)
        ' PageCount comes from the last bind, before the new row was added. With PageSize 10 and
        ' PageCount 3, 31 items gives 30 < 31, so the page index is 3 and the edit row is 31 - 30
        ' - 1 = 0. With 25 items, the page index stays 2 and the edit row is 25 - 20 - 1 = 4.
        If objGrid.AllowPaging Then
            Dim iPage As Integer = objGrid.PageCount
            If (iPage * objGrid.PageSize) < col.Count Then iPage = iPage + 1
            objGrid.CurrentPageIndex = iPage - 1
            objGrid.EditItemIndex = col.Count - (iPage - 1) * objGrid.PageSize - 1
        Else
            objGrid.EditItemIndex = col.Count - 1
        End If
        DoFormatPage()
        DoDataBind()
    End Sub

    ''' <summary>
    ''' Adjusts rows as the grid creates them: pager entries, delete confirmation on data rows, and
    ''' a single spanning footer cell.
    ''' </summary>
    Protected Sub GridItemCreated(ByVal sender As Object, ByVal e As DataGridItemEventArgs)
        Dim objGrid As DataGrid = CType(sender, DataGrid)
        Dim lsitemtype As ListItemType = e.Item.ItemType
        If lsitemtype = ListItemType.Pager Then
            Dim objTableCell As TableCell = CType(e.Item.Controls(0), TableCell)
            Dim i As Integer
            Dim objCtrl As Object
            Dim objLink As LinkButton
            Dim objLabel As Label
            ' Visits every other control in the pager cell. Links get brackets; any other entry is
            ' treated as the current-page label and formatted with the "Pager" resource, given its
            ' own text and the page count.
            For i = 0 To objTableCell.Controls.Count - 1 Step 2
                objCtrl = objTableCell.Controls(i)
                If TypeOf (objCtrl) Is LinkButton Then
                    objLink = CType(objCtrl, LinkButton)
                    objLink.Text = "[ " & objLink.Text & " ]"
                Else
                    objLabel = CType(objCtrl, Label)
                    objLabel.Text = String.Format(GetGlobalResourceString("Pager"), objLabel.Text, objGrid.PageCount.ToString)
                End If
            Next
        ElseIf e.Item.ItemType = ListItemType.Item OrElse e.Item.ItemType = ListItemType.AlternatingItem Then
            ' The third cell is taken as the delete link only when it holds exactly one control.
            ' The script's return value cancels the postback when the user declines.
            If CType(e.Item, TableRow).Cells(2).Controls.Count = 1 Then
                Dim column As WebControls.LinkButton
                column = CType(CType(e.Item, TableRow).Cells(2).Controls(0), WebControls.LinkButton)
                column.Attributes.Add("onclick", "return cx_confirm_delete();")
            End If
        ElseIf e.Item.ItemType = ListItemType.Footer Then
            ' Removes cells from the end until one is left, then spans that cell across every grid
            ' column.
            Do While CType(e.Item, TableRow).Cells.Count <> 1
                CType(e.Item, TableRow).Cells.RemoveAt(CType(e.Item, TableRow).Cells.Count - 1)
            Loop
            CType(e.Item, TableRow).Cells(0).ColumnSpan = CType(sender, DataGrid).Columns.Count
        End If
    End Sub

    ''' <summary>
    ''' Calls the type's Shared factory named "New" plus the type name (NewCustomer for Customer),
    ''' then turns the object into a collection through LoadListFromObj(obj, 1) on the object's
    ''' runtime type.
    ''' </summary>
    Protected Function NewObjectData(ByVal objType As Type) As BusinessCollectionBaseDerived

        Dim obj As BusinessBaseDerived = Nothing
        obj = CType(ReflectionHelper.CallStaticMethod(objType, "New" & objType.Name), BusinessBaseDerived)
        Return CType(ReflectionHelper.CallStaticMethod(obj.GetType, "LoadListFromObj", obj, 1), BusinessCollectionBaseDerived)
    End Function

    <System.ComponentModel.Browsable(False)> _
    Protected ReadOnly Property ObjectLayout() As CXObjectLay
        Get
            ' Layout entries are keyed by the business type's name.
            Return Proxy.GetLayout.CXObjectLays(ObjectType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Reruns (ccReset) every lookup the layout lists as related to the object, by calling the
    ''' lookup object's method of that name, so lists that show the saved object are fresh.
    ''' </summary>
    Protected Sub RefreshAssociatedLookups(ByVal strObjectName As String)
        For Each strLookupName As String In Proxy.GetLayout.CXObjectLays(strObjectName).RelatedLookupNames
            ReflectionHelper.CallMethod(Proxy.GetLookup, strLookupName, CXLookupCallTypeConstants.ccReset, Nothing)
        Next
    End Sub

    ''' <summary>
    ''' The doubled braces come out of String.Format as single braces, and {0} receives the
    ''' DeleteConfirm text. The function returns the user's choice from confirm.
    ''' </summary>
    Const CONFIRM_DELETE_SCRIPT As String = "<script type=""text/javascript"">" & vbLf & vbCr & "function cx_confirm_delete()" & vbLf & vbCr & "{{ " & vbLf & vbCr & "if (confirm(""{0}"")==true) " & vbLf & vbCr & vbTab & "return true; " & vbLf & vbCr & "else" & vbLf & vbCr & vbTab & "return false;" & vbLf & vbCr & "}}" & vbLf & vbCr & "</script>"
    Const CONFIRM_DELETE_SCRIPT_ID As String = "{5C5C11FD-6847-4498-8DA7-DDF896AA9CBA}"
    Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
        MyBase.OnPreRender(e)
        ' The fixed ID makes sure the script is registered only once per page, even when several
        ' modules share the page.
        If Not Me.Page.IsClientScriptBlockRegistered(CONFIRM_DELETE_SCRIPT_ID) Then
            Me.Page.RegisterClientScriptBlock(CONFIRM_DELETE_SCRIPT_ID, String.Format(CONFIRM_DELETE_SCRIPT, VelreLor.ASPNet.Resources.Strings.GetResourceString("DeleteConfirm")))
        End If
    End Sub

End Class
