Imports System
Imports System.Reflection
Imports System.Collections
Imports CSLA
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.UserInterface.Layout
Imports System.ComponentModel
Imports System.Configuration

Namespace WebForm
	''' <summary>
	''' Base page that keeps per-page values in ViewState and per-user values in Session, keyed by a
	''' type name plus a suffix, and shares one CXMainProxy per session.
	''' </summary>
	Public Class CXWebFormBase
		Inherits System.Web.UI.Page

		' Virtual properties
		Public Overridable ReadOnly Property ObjectType() As System.Type
			Get

			End Get
		End Property

		Public Function GetRoot() As String
			' The session key is "StringRoot", because GetValueFromSession prefixes the type name.
			' The first call per session copies the Root app setting into the session, and later
			' calls return the cached value.
			Dim curRoot = GetValueFromSession(GetType(String), True, "Root")
			If curRoot Is Nothing Then
				curRoot = ConfigurationSettings.AppSettings("Root")
				SetValueToSession(curRoot, True, "Root")
			Else
				Return CType(curRoot, String)
			End If
			Return curRoot
		End Function

		Protected Function GetValueFromSession(ByVal curType As System.Type, Optional ByVal bGlobal As Boolean = False, Optional ByVal sSubfix As String = "") As Object
			' Two values of the same type need different suffixes to coexist. Any exception while
			' reading yields Nothing.
			Dim curKey As String = curType.Name & sSubfix
			Try
				If bGlobal Then
					Return Session(curKey)
				Else
					Return Me.ViewState(curKey)
				End If
			Catch
				Return Nothing
			End Try
		End Function

		Protected Sub SetValueToSession(ByVal Value As Object, Optional ByVal bGlobal As Boolean = False, Optional ByVal sSubfix As String = "")
			' we put the value into the ViewState collection
			Try
				' The key uses the value's runtime type, which must match the type the reader
				' passes in. A Nothing value raises here and is silently dropped, so it cannot
				' clear an entry.
				Dim curKey As String = Value.GetType.Name & sSubfix
				If bGlobal Then
					Session(curKey) = Value
				Else
					Me.ViewState(curKey) = Value
				End If
			Catch
			End Try
		End Sub

		'funciones de proceso de grid
		Protected Function MakeObjectKeys(ByVal objBO As CSLA.BusinessBase) As Hashtable
			Return ReflectionHelper.MakeObjectKeys(CType(objBO, BusinessBaseDerived))
		End Function

		Protected Sub SaveGridKeys(ByVal objGrid As System.Web.UI.Control, ByVal objBO As CSLA.BusinessBase)
			'Nuevo objeto
			If objBO.IsNew Then
				' Cleared directly because SetValueToSession cannot store Nothing. The key
				' "Hashtable" plus the grid ID is the one LoadGridKeys reads, so Nothing there
				' marks the row as new.
				Me.ViewState(GetType(Hashtable).Name & objGrid.ID) = Nothing
				Exit Sub
			Else
				SetValueToSession(MakeObjectKeys(objBO), False, objGrid.ID)
			End If
		End Sub

		Protected Function LoadGridKeys(ByVal objGrid As System.Web.UI.Control) As Hashtable
			Return GetValueFromSession(GetType(Hashtable), False, objGrid.ID)

		End Function

		Public ReadOnly Property Proxy() As IApplicationManager
			Get
				' The first page to create the proxy fixes the object type and resource assembly
				' it uses for the rest of the session.
				Dim curProxy = CType(GetValueFromSession(GetType(CXMainProxy), True), CXMainProxy)
				If curProxy Is Nothing Then
					curProxy = New CXMainProxy(ObjectType, Me, Me.GetType.BaseType.Module.Assembly)
					SetValueToSession(curProxy, True)
				End If
				Return curProxy
			End Get
		End Property

	End Class

	Public Class CXWebDataForm
		Inherits CXWebFormBase

		''' <summary>
		''' A plain field kept only for the current request, so it must be reloaded on each postback
		''' before use.
		''' </summary>
		Private mobjDataSource As BusinessCollectionBaseDerived
		Protected Const CON_SORT_FIELD As String = "_SortField"
		Protected Const CON_PREFIX As String = "_"
		Protected Const CON_TABGRID_SELECTEDINDEX As String = "tabGridSelectedIndex"

		Public Overrides ReadOnly Property ObjectType() As System.Type
			Get
				' With no data source loaded this returns Nothing, so RefreshData, ObjectLayout
				' and the first Proxy call need DataSource set first, or an override.
				If mobjDataSource IsNot Nothing Then
					Return mobjDataSource.BusinessType
				End If
			End Get
		End Property

		Public Property Filters() As CXFilters
			Get
				' A newly created filter set is not saved; assign Filters back to keep changes
				' across postbacks.
				Dim curFilters As CXFilters = GetValueFromSession(GetType(CXFilters))
				If curFilters Is Nothing Then
					curFilters = New CXFilters
				End If
				Return curFilters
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

		Protected Overridable Sub RefreshData(Optional ByVal nLevel As Integer = 0)
			Dim objCol As CSLA.BusinessCollectionBase
			' Calls a static LoadList(filters, level) found by name on the business type, then
			' applies the saved sort.
			objCol = ReflectionHelper.CallStaticMethod(ObjectType, "LoadList", Filters, nLevel)
			Me.SortCol(objCol)
			DataSource = objCol
		End Sub

		Protected Overridable Sub DoDataBind()

		End Sub
		Protected Overridable Sub DoFormatPage()
		End Sub
		''' <summary>
		''' Data is loaded before formatting and binding read it.
		''' </summary>
		Protected Sub DoRefreshPage()
			RefreshData(0)
			DoFormatPage()
			DoDataBind()
		End Sub

		Protected Sub SortCol(ByRef obj As BusinessCollectionBaseDerived)
			' The key suffix uses the collection's type name, so it matches only what
			' ProcessSortExpression saved for that same type. With no saved column the loaded
			' order stays, and property names are matched case-insensitively.
			Dim strSortField As String = GetValueFromSession(GetType(String), False, CON_PREFIX & obj.GetType.Name & CON_SORT_FIELD)
			If strSortField = String.Empty Then Exit Sub
			Dim SortDir As System.ComponentModel.ListSortDirection = GetValueFromSession(GetType(System.ComponentModel.ListSortDirection), False, CON_PREFIX & obj.GetType.Name & strSortField)
			Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(obj.BusinessType)
			For Each prop As System.ComponentModel.PropertyDescriptor In props
				If String.Compare(strSortField, prop.Name, True) = 0 Then
					CType(obj, System.ComponentModel.IBindingList).ApplySort(prop, SortDir)
					Exit Sub
				End If
			Next
		End Sub

		Public Sub LoadLookup(ByVal sender As Object, ByVal e As System.EventArgs)

			' The control ID holds the layout object and field names separated by "___", with one
			' extra trailing character on the field. For example, "A___FieldX" gives object "A"
			' and field "Field".
			Dim strColumn() As String = Split(CType(sender, Control).ID, "___")
			Dim strFieldName As String = strColumn(1)
			Dim Proxy = Me.Proxy
			strFieldName = strFieldName.Substring(0, strFieldName.Length - 1)
			Dim objFld = Proxy.GetLayout.CXObjectLays(strColumn(0)).Columns(strFieldName)
			Dim dvLookupDomain As System.Data.DataView = objFld.FieldLookupDomain
			Dim objDropdown As WebControls.ListControl = sender
			objDropdown.DataSource = dvLookupDomain
			' The lookup table's first column gives item values and its second the shown text;
			' binding errors are swallowed.
			objDropdown.DataValueField = dvLookupDomain.Table.Columns(0).ColumnName
			objDropdown.DataTextField = dvLookupDomain.Table.Columns(1).ColumnName
			Try
				objDropdown.DataBind()
			Catch
			End Try

		End Sub
		Public Function GetLookupDomain(ByVal objFld As CXField) As DataView
			Dim objBO As VelreLor.BusinessObject.BusinessBaseDerived
			' The domain is evaluated against the first loaded object, or a blank one from the
			' proxy when the list is empty. DataSource must not be Nothing.
			If DataSource.Count > 0 Then
				objBO = CType(CType(DataSource, IList)(0), BusinessObject.BusinessBaseDerived)
			Else
				objBO = CType(Proxy.CreateObjectEx(ObjectType.Name), BusinessObject.BusinessBaseDerived)
			End If
			Return objFld.FieldLookupDomain(objBO)
		End Function

		'SORTING
		Protected Overloads Sub ProcessSortExpression(ByVal objGrid As DataGrid, ByVal curType As System.Type, ByVal strNewSortExpr As String)
			'Este metodo asume qye el sortExpression es un campo de tipo string

			' verificamos si es la primera vez que se ordena, para recuperar 2 variables
			' (string) SortExpression y SortDirection
			Dim SortDir As ListSortDirection = GetValueFromSession(GetType(ListSortDirection), False, CON_PREFIX & curType.Name & strNewSortExpr)

			' An unset direction reads back as Nothing, which converts to Ascending. The first
			' click on a column therefore sorts descending, and each later click flips it.
			If SortDir = ListSortDirection.Ascending Then
				SortDir = ListSortDirection.Descending
			Else
				SortDir = ListSortDirection.Ascending
			End If
			Dim SortField As String = GetValueFromSession(GetType(String), False, CON_PREFIX & curType.Name & CON_SORT_FIELD)
			' The shared key holds the latest column, while each column keeps its own direction
			' under its name.
			SetValueToSession(strNewSortExpr, False, CON_PREFIX & curType.Name & CON_SORT_FIELD)
			SetValueToSession(SortDir, False, CON_PREFIX & curType.Name & strNewSortExpr)
		End Sub

		Protected Overloads Sub ShowSorted(ByVal objGrid As DataGrid, ByVal curType As System.Type)
			Dim SortCol As String = GetValueFromSession(GetType(String), False, CON_PREFIX & curType.Name & CON_SORT_FIELD)
			If SortCol = String.Empty Then Exit Sub
			Dim SortDir As System.ComponentModel.ListSortDirection = GetValueFromSession(GetType(System.ComponentModel.ListSortDirection), False, CON_PREFIX & curType.Name & SortCol)
			For i As Integer = 0 To objGrid.Columns.Count - 1
				Dim col As DataGridColumn = objGrid.Columns(i)

				' The marker of an earlier sort, kept in view state, is taken off first.
				col.HeaderText = System.Text.RegularExpressions.Regex.Replace(col.HeaderText, "<span style=""font-family:webdings;[^<]*</span>", "")
				' Compared case-sensitively, unlike SortCol.
				If col.SortExpression = SortCol Then
					Dim s As String = col.HeaderText
					If SortDir = System.ComponentModel.ListSortDirection.Ascending Then
						col.HeaderText = s & "<span style=""font-family:webdings;font-size:X-Small;""> " & Chr(53) & "</span>"
					Else
						col.HeaderText = s & "<span style=""font-family:webdings;font-size:X-Small;""> " & Chr(54) & "</span>"
					End If
				End If
			Next
		End Sub

		Public Function GetCheckBox(ByVal Value As Boolean) As String
			If Value Then
				Return GetRoot() & ConfigurationSettings.AppSettings("CheckBoxImage")
			Else
				Return ""
			End If
		End Function
		Protected Overrides Sub OnInit(ByVal e As EventArgs)
			MyBase.OnInit(e)
			' Registered here so every derived page routes unhandled exceptions to
			' CXWebFormBase_Error.
			AddHandler Me.Error, AddressOf CXWebFormBase_Error
		End Sub

		Protected Sub CXWebFormBase_Error(ByVal sender As Object, ByVal e As EventArgs)
			' Create error message
			Dim ex As Exception = Server.GetLastError()
			' Log in the event log

			If Not TypeOf ex Is BusinessObject.CXAppException Then BusinessObject.CXEventLog.WriteEntry(ex.GetBaseException.Message)

			' CXAppException instances are not logged. Security exceptions get a message without
			' the stack. The HTML-encoded report is kept in Session under "Last_ASPNet_Error"
			' before redirecting to Root plus ErrorPage.
			If TypeOf ex Is BusinessObject.CXAppSecurityException Then
				Session("Last_ASPNet_Error") = "<TABLE width=""90%""><TR><TD><B>You are not authorized to view this page properly. Please contact the system administrators for more information.</B></TD></TR><TR><TD>Unauthorized page:</b><pre>" + Server.HtmlEncode(Context.Request.Url.ToString()) + "</pre></TD></TR><TR><TD><b>Error Message:</b><pre>" + Server.HtmlEncode(ex.Message.ToString()) + "</pre></TD></TR>"
			Else
				Session("Last_ASPNet_Error") = "<TABLE width=""90%""><TR><TD><B>An unexpected error has occurred on this page. The system administrators have been notified.</B></TD></TR><TR><TD>The error occurred in:</b><pre>" + Server.HtmlEncode(Context.Request.Url.ToString()) + "</pre></TD></TR><TR><TD><b>Error Message:</b><pre>" + Server.HtmlEncode(ex.Message.ToString()) + "</pre></TD></TR><TR><TD><b>Error Stack:</b><pre>" + If(Context.IsDebuggingEnabled, Server.HtmlEncode(ex.ToString()), String.Empty) + "</pre></TD></TR></TABLE>"
			End If
			' error page 
			Response.Redirect(ConfigurationSettings.AppSettings("Root") & ConfigurationSettings.AppSettings("ErrorPage"))
		End Sub

		Protected Sub OnAddNewRow(ByVal sender As Object, ByVal e As EventArgs)
			Dim objControl As Control
			With CType(sender, LinkButton)
				objControl = .Parent
				' The link button must sit inside a DataGrid; the loop climbs parents until it
				' reaches one.
				While Not (TypeOf objControl Is System.Web.UI.WebControls.DataGrid)
					objControl = objControl.Parent
				End While
				Dim strCollectionPropName As String
				Dim objCollection As CSLA.BusinessCollectionBase
				Try
					' A missing attribute makes ToString raise, which selects the page's own list.
					' Otherwise the named collection is read from the first loaded object, so that
					' list must not be empty.
					strCollectionPropName = .Attributes("ObjectPropertyName").ToString()
				Catch
					strCollectionPropName = String.Empty
				End Try
				RefreshData()
				If strCollectionPropName = String.Empty Then
					objCollection = DataSource
				Else
					objCollection = CType(ReflectionHelper.GetPropertyValue(CType(DataSource, IList)(0), strCollectionPropName), CSLA.BusinessCollectionBase)
				End If
				'we need to save the keys to know if it is new
				SaveGridKeys(objControl, CType(CType(objCollection, System.ComponentModel.IBindingList).AddNew(), CSLA.BusinessBase))
				With CType(objControl, DataGrid)
					If .AllowPaging Then
						' PageCount comes from the grid's last binding, before the new row. With
						' PageSize 10, 21 items and PageCount 2, 20 < 21 gives 3, so
						' CurrentPageIndex is 2 and EditItemIndex is 21 - 20 - 1 = 0.
						Dim PageCount As Integer = .PageCount
						If (PageCount * .PageSize) < objCollection.Count Then PageCount += 1
						.CurrentPageIndex = PageCount - 1
						.EditItemIndex = objCollection.Count - (PageCount - 1) * .PageSize - 1
					Else
						.EditItemIndex = objCollection.Count - 1
					End If
				End With
				' Rebinds without reloading, so the row added only to the in-memory list shows in
				' edit mode.
				DoFormatPage()
				DoDataBind()
			End With
		End Sub

		Protected Sub GridItemCreated(ByVal sender As Object, ByVal e As DataGridItemEventArgs)
			Dim dgGrid As DataGrid = CType(sender, DataGrid)
			Select Case e.Item.ItemType
				Case ListItemType.Pager
					' Iterate through the controls in the pager
					Dim i As Integer
					Dim curCell As TableCell = CType(e.Item.Controls(0), TableCell)
					' Only even positions are visited. Page links get brackets, and the label is
					' formatted with resource ID__Pager, taking {0} as its text and {1} as the
					' page count.
					For i = 0 To curCell.Controls.Count - 1 Step 2
						' If the control is a LinkButton, add the box brackets.
						If TypeOf (curCell.Controls(i)) Is LinkButton Then
							Dim link As LinkButton = CType(curCell.Controls(i), LinkButton)
							link.Text = "[ " + link.Text + " ]"
						Else
							' If the control is a pager label...
							Dim label As Label = CType(curCell.Controls(i), Label)
							' Set the Text property to a customized string.
							label.Text = String.Format(Proxy.LoadResString("ID__Pager"), label.Text, dgGrid.PageCount.ToString())
						End If
					Next i
				Case ListItemType.Footer
					' Leaves a single footer cell spanning every grid column.
					While CType(e.Item, TableRow).Cells.Count <> 1
						CType(e.Item, TableRow).Cells.RemoveAt(CType(e.Item, TableRow).Cells.Count - 1)
					End While
					CType(e.Item, TableRow).Cells(0).ColumnSpan = CType(sender, DataGrid).Columns.Count
			End Select
		End Sub

		Protected Function NewObjectData(ByVal objType As System.Type) As CSLA.BusinessCollectionBase
			' Creates a blank object with its static "New" plus type-name factory, then calls
			' LoadListFromObj(obj, 1) on the object's runtime type.
			Dim objBO As CSLA.BusinessBase = ReflectionHelper.CallStaticMethod(objType, "New" & objType.Name)
			Return ReflectionHelper.CallStaticMethod(objBO.GetType, "LoadListFromObj", objBO, 1)
		End Function

		<System.ComponentModel.BrowsableAttribute(False)> _
		Protected ReadOnly Property ObjectLayout() As VelreLor.UserInterface.Layout.CXObjectLay
			Get
				With Proxy
					' Looked up by the business type's name, so ObjectType must be available.
					Return .GetLayout.CXObjectLays(ObjectType.Name)
				End With
			End Get
		End Property

		Protected Sub RefreshAssociatedLookups(ByVal strObjectName As String)
			'This procedure will refresh all related lookups 
			Dim objObjectLay As CXObjectLay = Proxy.GetLayout.CXObjectLays(strObjectName)
			Dim strRelatedLookupName As String
			Dim oLookup As Object
			' Each related lookup name is also a method on the proxy's lookup object, invoked with
			' LCTForceRefresh.
			For Each strRelatedLookupName In objObjectLay.RelatedLookupNames
				oLookup = Proxy.GetLookup()
				ReflectionHelper.CallMethod(oLookup, strRelatedLookupName, CXLookupCallTypeConstants.LCTForceRefresh)
			Next
		End Sub
	End Class
End Namespace
