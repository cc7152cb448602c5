Imports System.Collections
Imports System.ComponentModel
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Configuration


Namespace WebForm
Public Class CXWebDataForm
	Inherits CXWebFormBase

	''' <summary>
	''' Sort state lives in ViewState under "_" plus the collection type name. For type Orders the
	''' current column is stored at "_Orders_SortField" and the direction of column Date at
	''' "_OrdersDate".
	''' </summary>
	Protected Const CON_SORT_FIELD As String = "_SortField"
    Protected Const CON_PREFIX As String = "_"
    Protected Const CON_TABGRID_SELECTEDINDEX As String = "tabGridSelectedIndex"
    ''' <summary>
    ''' Not persisted between requests; RefreshData or a derived page must set it again on every
    ''' postback.
    ''' </summary>
    Private mobjDataSource As BusinessCollectionBaseDerived

    ''' <summary>
    ''' The braces are doubled because OnPreRender passes this text through String.Format, which
    ''' turns them back into single braces and fills {0} with the confirmation message.
    ''' </summary>
    Private Const CONFIRM_DELETE_SCRIPT As String = "<script type=""text/javascript"">" & vbLf & vbCr _
    & "function cx_confirm_delete()" & vbLf & vbCr _
    & "{{ " & vbLf & vbCr _
    & "if (confirm(""{0}"")==true) " & vbLf & vbCr _
    & vbTab & "return true; " & vbLf & vbCr _
    & "else" & vbLf & vbCr _
    & vbTab & "return false;" & vbLf & vbCr _
    & "}}" & vbLf & vbCr _
    & "</script>"

    ''' <summary>
    ''' Key for RegisterClientScriptBlock, so the script block is emitted at most once per page.
    ''' </summary>
    Private Const CONFIRM_DELETE_SCRIPT_ID As String = "{5C5C11FD-6847-4498-8DA7-DDF896AA9CBA}"


    ''' <summary>
    ''' Depends on DataSource, so it is Nothing until DataSource is set. RefreshData and
    ''' ObjectLayout therefore need DataSource to be assigned first.
    ''' </summary>
    Public Overrides ReadOnly Property ObjectType() As System.Type

        Get
            If Not DataSource Is Nothing Then
                Return DataSource.BusinessType()
            End If
        End Get
    End Property

    ''' <summary>
    ''' Stored in ViewState under "CXFilters". When none is stored, the getter returns a fresh empty
    ''' instance without saving it, so changes to that instance are lost unless it is assigned back
    ''' through the setter.
    ''' </summary>
    Public Property Filters() As CXFilters
        Get
            Dim objFilters As CXFilters
            objFilters = CType(GetValueFromSession(GetType(CXFilters)), CXFilters)

            If objFilters Is Nothing Then
                objFilters = New CXFilters()
            End If

            Return objFilters
        End Get
        Set(ByVal Value As CXFilters)
            SetValueToSession(Value)
        End Set
    End Property

    Public Property DataSource() As BusinessCollectionBaseDerived
        Get
            Return mobjDataSource
        End Get
        Set(ByVal Value As BusinessCollectionBaseDerived)
            mobjDataSource = Value
        End Set
    End Property

    ''' <summary>
    ''' Calls the static LoadList(Filters, nLevel) of ObjectType through reflection, applies the
    ''' saved sort, and only then replaces DataSource.
    ''' </summary>
    Protected Overridable Sub RefreshData(Optional ByVal nLevel As Integer = 0)
        'Override this method for default refresh logic
        Dim objData As BusinessCollectionBaseDerived
        objData = CType(ReflectionHelper.CallStaticMethod(ObjectType, "LoadList", Filters, nLevel), BusinessCollectionBaseDerived)
        SortCol(objData)
        DataSource = objData

    End Sub

    Protected Overridable Sub DoDataBind()
    End Sub

    Protected Overridable Sub DoFormatPage()
    End Sub

    ''' <summary>
    ''' Order matters: data is reloaded before formatting, and formatting happens before binding, so
    ''' DoDataBind sees the refreshed, sorted DataSource.
    ''' </summary>
    Protected Sub DoRefreshPage()
        RefreshData()
        DoFormatPage()
        DoDataBind()

    End Sub

    ''' <summary>
    ''' Reapplies the sort that ProcessSortExpression saved for this collection type. A missing
    ''' column entry reads as an empty string and leaves the collection as it is.
    ''' </summary>
    Protected Sub SortCol(ByVal obj As BusinessCollectionBaseDerived)
        Dim objSortDirection As ListSortDirection
        Dim props As PropertyDescriptorCollection
        Dim prop As PropertyDescriptor
        Dim strSortExpr As String

        strSortExpr = CStr(GetValueFromSession(GetType(String), False, CON_PREFIX & obj.GetType.Name & CON_SORT_FIELD))
        If strSortExpr = String.Empty Then
            Exit Sub
        End If

        ' A missing direction converts from Nothing to 0, which is Ascending.
        objSortDirection = CType(GetValueFromSession(GetType(System.ComponentModel.ListSortDirection), False, CON_PREFIX & obj.GetType.Name & strSortExpr), ListSortDirection)

        props = TypeDescriptor.GetProperties(obj.BusinessType)

        For Each prop In props
            ' The property name is compared case-insensitively; the collection must implement
            ' IBindingList for ApplySort.
            If String.Compare(strSortExpr, prop.Name, True) = 0 Then
                CType(obj, IBindingList).ApplySort(prop, objSortDirection)
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Toggles the direction stored for the clicked column and makes that column current. On a
    ''' first click nothing is stored, so Ascending (0) flips to Descending. Because each column
    ''' keeps its own direction, returning to a column reverses whatever it last had.
    ''' </summary>
    Protected Sub ProcessSortExpression(ByVal objGrid As DataGrid, ByVal curType As Type, ByVal strNewSortExpr As String)
        Dim objSortDirection As ListSortDirection
        Dim strSortExpr As String

        objSortDirection = CType(GetValueFromSession(GetType(System.ComponentModel.ListSortDirection), False, CON_PREFIX & curType.Name & strNewSortExpr), ListSortDirection)

        If objSortDirection = ListSortDirection.Ascending Then
            objSortDirection = ListSortDirection.Descending
        Else
            objSortDirection = ListSortDirection.Ascending
        End If

        strSortExpr = CStr(GetValueFromSession(GetType(String), False, CON_PREFIX & curType.Name & CON_SORT_FIELD))
        SetValueToSession(strNewSortExpr, False, CON_PREFIX & curType.Name & CON_SORT_FIELD)
        SetValueToSession(objSortDirection, False, CON_PREFIX & curType.Name & strNewSortExpr)
        ' A row open for edit is closed, since another record takes its place in the new order.
        objGrid.EditItemIndex = -1

    End Sub

    ''' <summary>
    ''' Marks the header of the current sort column with a Webdings span whose character depends on
    ''' the direction. Unlike SortCol, the SortExpression comparison here is case-sensitive.
    ''' </summary>
    Protected Sub ShowSorted(ByVal objGrid As DataGrid, ByVal curType As Type)
        Dim intCol As Integer
        Dim objSortDirection As ListSortDirection
        Dim objColumn As DataGridColumn
        Dim strSortExpr As String
        Dim strHeaderText As String

        strSortExpr = CStr(GetValueFromSession(GetType(String), False, CON_PREFIX & curType.Name & CON_SORT_FIELD))
        If strSortExpr = String.Empty Then
            Exit Sub
        End If

        objSortDirection = CType(GetValueFromSession(GetType(System.ComponentModel.ListSortDirection), False, CON_PREFIX & curType.Name & strSortExpr), ListSortDirection)

        For intCol = 0 To objGrid.Columns.Count - 1
            objColumn = objGrid.Columns(intCol)
            strHeaderText = objColumn.HeaderText
            If strHeaderText.IndexOf("<span style=""font-family:webdings;") >= 0 Then
                strHeaderText = strHeaderText.Substring(0, strHeaderText.IndexOf("<span style=""font-family:webdings;"))
                objColumn.HeaderText = strHeaderText
            End If
            If objColumn.SortExpression = strSortExpr Then
                If objSortDirection = ListSortDirection.Ascending Then
                    objColumn.HeaderText = strHeaderText & "<span style=""font-family:webdings;font-size:X-Small;""> 5</span>"
                Else
                    objColumn.HeaderText = strHeaderText & "<span style=""font-family:webdings;font-size:X-Small;""> 6</span>"
                End If
            End If
        Next


    End Sub
    ''' <summary>
    ''' The list control's ID must contain "___": the part before it names the layout object, and
    ''' the part after it, minus its last character, names the field. For example, "Order___Status1"
    ''' uses object Order and field Status.
    ''' </summary>
    Public Sub LoadLookup(ByVal sender As Object, ByVal e As System.EventArgs)
        '-----------------------------------------------------
        'Name:      LoadLookup
        'Abstract:  Event handler to load the datasources
        '           for ListControls
        'Entries:   sender:     any listcontrol 
        '           e:          event args
        'Return:    n/a
        '-----------------------------------------------------

        Dim objLayout As CXObjectLay
        Dim lstCtl As ListControl
        Dim arrLookupInfo() As String
        Dim strControlID As String
        Dim strExprInfo As String
        Dim strLookupName As String
        Dim objProxy As IApplicationManager
        Dim objLookup As Object
        Dim dvValues As DataView
        Dim arrInfo As String()
        Dim fld As CXField

        arrLookupInfo = Split(CType(sender, Control).ID, "___")
        strLookupName = arrLookupInfo(1)

        objProxy = Proxy

        strExprInfo = Left(strLookupName, strLookupName.Length - 1)
        objLayout = objProxy.GetLayout.CXObjectLays(arrLookupInfo(0))

        fld = objLayout.Columns(strExprInfo)
        dvValues = fld.FieldLookupDomain()

        lstCtl = CType(sender, ListControl)
        lstCtl.DataSource = dvValues
        ' The lookup view's first column supplies the item values and its second column the
        ' displayed text.
        lstCtl.DataValueField = dvValues.Table.Columns(0).ColumnName
        lstCtl.DataTextField = dvValues.Table.Columns(1).ColumnName

        Try
            ' Binding errors are swallowed, so the list is left empty or partly filled rather than
            ' failing the page.
            lstCtl.DataBind()
        Catch
            'Datasource has issues
        End Try


    End Sub

    Public Function GetLookupDomain(ByVal objFld As CXField) As DataView
        Return objFld.FieldLookupDomain()
    End Function

    Public Function GetCheckBox(ByVal Value As Boolean) As String
        If Value Then
            ' A true value yields the cached root plus the CheckBoxImage setting; false yields an
            ' empty string.
            Return GetRoot() & ConfigurationSettings.AppSettings("CheckBoxImage")
        Else
            Return ""
        End If

    End Function


    Protected Overrides Sub OnInit(ByVal e As System.EventArgs)
        MyBase.OnInit(e)

        ' Every unhandled page error is routed to CXWebFormBase_Error.
        AddHandler Me.Error, New EventHandler(AddressOf Me.CXWebFormBase_Error)
    End Sub

    Protected Sub CXWebFormBase_Error(ByVal sender As Object, ByVal e As System.EventArgs)
        'generate an exception
        Dim caughtEx As Exception = Server.GetLastError

        ' CXAppException errors are not written to the event log; all other errors log their
        ' innermost message.
        If Not TypeOf (caughtEx) Is CXAppException Then
            CXEventLog.WriteEntry(caughtEx.GetBaseException.Message)

        End If

        'store the error in session object
        'for error page debugging
        If TypeOf (caughtEx) Is CXAppSecurityException Then
            ' Security errors show the URL and message but no stack trace, and the text is kept in
            ' Session so it survives the redirect below.
            Session("Last_ASPNet_Error") = "<TABLE width=""90%""><TR><TD><B>" & _
                "You are not authorized to view this page properly. " & _
                "Please contact the system administrators for more " & _
                "information." & _
                "</B></TD></TR><TR><TD>" & _
                "Unauthorized page:</b><pre>" & _
                Server.HtmlEncode(Context.Request.Url.ToString()) & _
            "</pre></TD></TR><TR><TD><b>Error Message:</b><pre>" & _
                Server.HtmlEncode(caughtEx.Message.ToString()) & _
                "</pre></TD></TR>"
        Else
            Session("Last_ASPNet_Error") = "<TABLE width=""90%""><TR><TD><B>" & _
                    "An unexpected error has occurred on this page. " & _
                    "The system administrators have been notified." & _
                    "</B></TD></TR><TR><TD>" & _
                        "The error occurred in:</b><pre>" & _
                        Server.HtmlEncode(Context.Request.Url.ToString()) & _
                        "</pre></TD></TR><TR><TD>" & _
                        "<b>Error Message:</b><pre>" & _
                        Server.HtmlEncode(caughtEx.Message.ToString()) & _
                        "</pre></TD></TR><TR><TD><b>Error Stack:</b><pre>" & _
                        CStr(IIf(Context.IsDebuggingEnabled, Server.HtmlEncode(caughtEx.ToString()), String.Empty)) & _
                        "</pre></TD></TR></TABLE>"

        End If

        ' Reads Root straight from AppSettings instead of the session value cached by GetRoot.
        Response.Redirect(ConfigurationSettings.AppSettings("Root") & ConfigurationSettings.AppSettings("ErrorPage"))

    End Sub

    ''' <summary>
    ''' Appends a new row to the grid's collection and opens it for editing on the page where it
    ''' falls. The clicked LinkButton must sit inside a DataGrid.
    ''' </summary>
    Protected Sub OnAddNewRow(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dtGrid As Control
        Dim objChildren As CSLA.BusinessCollectionBase
        Dim lkbAdd As LinkButton
        Dim strPropertyName As String
        Dim nPageOwned As Integer

        lkbAdd = CType(sender, LinkButton)
        dtGrid = lkbAdd.Parent

        While Not TypeOf dtGrid Is DataGrid
            dtGrid = dtGrid.Parent
        End While

        Try
            ' A missing ObjectPropertyName attribute makes ToString fail, which selects the
            ' top-level DataSource.
            strPropertyName = lkbAdd.Attributes("ObjectPropertyName").ToString
        Catch
            strPropertyName = String.Empty
        End Try

        RefreshData()


        If strPropertyName = String.Empty Then
            objChildren = DataSource
        Else
            ' Otherwise the rows come from the named child-collection property of the first item
            ' in DataSource.
            objChildren = CType(ReflectionHelper.GetPropertyValue(CType(DataSource, IList)(0), strPropertyName), CSLA.BusinessCollectionBase)
        End If
        ' AddNew returns a new object, so SaveGridKeys clears the grid's saved keys.
        SaveGridKeys(dtGrid, CType(CType(objChildren, IBindingList).AddNew, CSLA.BusinessBase))


        With CType(dtGrid, DataGrid)
            If .AllowPaging Then
                nPageOwned = .PageCount
                ' PageCount still reflects the rows before the addition. With PageSize 10,
                ' PageCount 3 and 31 rows, 30 < 31 gives 4 pages, page index 3 and edit row 31 -
                ' 30 - 1 = 0. With 25 rows the page stays at index 2 and the edit row is 4.
                If nPageOwned * .PageSize < objChildren.Count Then
                    nPageOwned += 1
                End If

                .CurrentPageIndex = nPageOwned - 1
                .EditItemIndex = objChildren.Count - (nPageOwned - 1) * .PageSize - 1
            Else
                .EditItemIndex = objChildren.Count - 1
            End If

        End With

        DoFormatPage()
        DoDataBind()

    End Sub

    Protected Sub GridItemCreated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridItemEventArgs)
        Dim dtGrid As DataGrid
        Dim lrType As ListItemType
        Dim dtCell As TableCell
        Dim ctl As Object
        Dim lbn As LinkButton
        Dim lbl As Label
        Dim i As Integer
        Dim cll As TableCell
        Dim lkb As LinkButton

        dtGrid = CType(sender, DataGrid)
        lrType = e.Item.ItemType

        Select Case lrType
            Case ListItemType.Pager
                dtCell = CType(e.Item.Controls(0), TableCell)
                ' Steps by 2 over the pager cell's controls: each LinkButton is bracketed, and any
                ' other control is cast to Label and formatted with the Pager resource, the label
                ' text and the page count.
                For i = 0 To dtCell.Controls.Count - 1 Step 2
                    ctl = dtCell.Controls(i)
                    If TypeOf (ctl) Is LinkButton Then
                        lbn = CType(ctl, LinkButton)
                        lbn.Text = "[ " & lbn.Text & " ]"
                    Else
                        lbl = CType(ctl, Label)
                        lbl.Text = String.Format(GetGlobalResourceString("Pager"), lbl.Text, dtGrid.PageCount.ToString)
                    End If
                Next

            Case ListItemType.AlternatingItem, ListItemType.Item

                For Each cll In CType(e.Item, TableRow).Cells
                    cll.Style.Add("overflow", "hidden")
                    cll.Style.Add("text-overflow", "ellipsis")
                Next
                ' Column 2 must exist; a single control in it is taken as the delete LinkButton
                ' and wired to the confirm script.
                If CType(e.Item, TableRow).Cells(2).Controls.Count = 1 Then
                    lkb = CType(CType(e.Item, TableRow).Cells(2).Controls(0), LinkButton)
                    lkb.Attributes.Add("onclick", "return cx_confirm_delete();")

                End If


            Case ListItemType.Footer
                ' Reduces the footer to a single cell spanning every grid column.
                While CType(e.Item, TableRow).Cells.Count <> 1
                    CType(e.Item, TableRow).Cells.RemoveAt(CType(e.Item, TableRow).Cells.Count - 1)
                End While
                CType(e.Item, TableRow).Cells(0).ColumnSpan = CType(sender, DataGrid).Columns.Count

        End Select
    End Sub
    ''' <summary>
    ''' Calls the static "New" plus the type name (for example NewOrder), then the static
    ''' LoadListFromObj(object, 1) on the runtime type of the result.
    ''' </summary>
    Protected Function NewObjectData(ByVal objType As Type) As CSLA.BusinessCollectionBase
        Dim objBO As CSLA.BusinessBase

        objBO = CType(ReflectionHelper.CallStaticMethod(objType, "New" & objType.Name), CSLA.BusinessBase)

        Return CType(ReflectionHelper.CallStaticMethod(objBO.GetType, "LoadListFromObj", objBO, 1), CSLA.BusinessCollectionBase)
    End Function

    <Browsable(False)> Protected ReadOnly Property ObjectLayout() As CXObjectLay
        Get
            ' The layout entry is looked up by the simple name of ObjectType.
            Return Proxy.GetLayout.CXObjectLays(ObjectType().Name)
        End Get
    End Property

    Protected Sub RefreshAssociatedLookups(ByVal strObjectName As String)
        Dim objObjLay As CXObjectLay
        Dim strLookupName As String

        objObjLay = Proxy.GetLayout.CXObjectLays(strObjectName)

        ' Each related lookup name is taken as a method name on the lookup object and called with
        ' ccReset, which reruns the lookup query, and no parameter values.
        For Each strLookupName In objObjLay.RelatedLookupNames
            ReflectionHelper.CallMethod(Proxy.GetLookup, strLookupName, CXLookupCallTypeConstants.ccReset, Nothing)
        Next
    End Sub

    Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
        MyBase.OnPreRender(e)

        'ensure the script block is only output once
        If Not Page.IsClientScriptBlockRegistered(CONFIRM_DELETE_SCRIPT_ID) Then
            ' The DeleteConfirm resource text fills {0} as the message of the browser's confirm
            ' dialog.
            Page.RegisterClientScriptBlock(CONFIRM_DELETE_SCRIPT_ID, _
                String.Format(CONFIRM_DELETE_SCRIPT, Resources.Strings.GetResourceString("DeleteConfirm")))
        End If

    End Sub

End Class
End Namespace
