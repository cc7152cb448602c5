Imports VelreLor.UserInterface.Layout10
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class CXDropDownColumn
	Inherits DataGridColumn
	''' <summary>
	''' Lookup source: a DataView lets normal rows translate codes to text, while the edit list
	''' accepts a collection of strings or DataRowView items.
	''' </summary>
	Public DataSource As Collections.ICollection
	''' <summary>
	''' Column of the grid row's data item holding the stored code that is shown or preselected.
	''' </summary>
	Public DataField As String
	Public DataTextField As String
	Public DataValueField As String
	''' <summary>
	''' Prefix for child control IDs; the drop-down gets this key plus "E".
	''' </summary>
	Public ControlKey As String
	Public IsPrimaryKey As Boolean
	Overrides Sub InitializeCell(ByVal cell As TableCell, ByVal columnIndex As Integer, ByVal itemType As ListItemType)
		MyBase.InitializeCell(cell, columnIndex, itemType)
		Select Case itemType
			Case ListItemType.Header
			Case ListItemType.Item, ListItemType.AlternatingItem
				' Display text is written only when the grid binds the row, through
				' ItemDataBinding.
				AddHandler cell.DataBinding, AddressOf ItemDataBinding
				If IsPrimaryKey Then
					' The literal holds the shown text, as the cell's own text is not rendered
					' once the cell has child controls.
					cell.Controls.Add(New Literal())
					Dim hidIdentity As New TextBox
					hidIdentity.ID = ControlKey & "___"
					hidIdentity.Visible = False
					cell.Controls.Add(hidIdentity)
				End If
			Case ListItemType.EditItem
				AddHandler cell.DataBinding, AddressOf EditItemDataBinding
				' The drop-down must stay the cell's first control, because
				' EditItemDataBinding reads Controls(0).
				Dim list As New DropDownList()
				list.ID = ControlKey & "E"
				cell.Controls.Add(list)
				If IsPrimaryKey Then
					Dim hidIdentity As New TextBox
					hidIdentity.ID = ControlKey & "___"
					hidIdentity.Visible = False
					cell.Controls.Add(hidIdentity)
				End If
		End Select
	End Sub
	Private Sub ItemDataBinding(ByVal sender As Object, ByVal e As EventArgs)
		Dim cell As TableCell = sender
		Dim item As DataGridItem = CType(cell.NamingContainer, DataGridItem)
		Dim item_value As Object
		Try
			item_value = item.DataItem(DataField)
			' Without a DataView there is no lookup, so the raw stored value is shown.
			If TypeOf DataSource Is DataView Then
				Dim view As DataView = DataSource
				With view
					' Sorting on the value column is what lets Find search by code.
					.Sort = view.Table.Columns(DataValueField).ColumnName
					Dim i As Integer = .Find(item_value)
					' An unmatched code is shown as is rather than left blank.
					If i = -1 Then
						cell.Text = item_value
					Else
						cell.Text = view(i)(DataTextField)
					End If
				End With
			Else
				cell.Text = item_value
			End If
			If IsPrimaryKey Then
				' Setting cell.Text cleared the cell's controls, so they are built again in
				' the order InitializeCell uses.
				Dim shown As New Literal()
				Dim hidIdentity As New TextBox
				hidIdentity.ID = ControlKey & "___"
				hidIdentity.Visible = False
				cell.Controls.Add(shown)
				cell.Controls.Add(hidIdentity)
				shown.Text = cell.Text
				CType(cell.FindControl(ControlKey & "___"), TextBox).Text = item_value
			End If
		Catch ex As IndexOutOfRangeException
			Throw New Exception("Specified DataField was not found.")
		Catch ex As Exception
			Throw New Exception(If(ex.InnerException, ex).ToString, ex)
		End Try
	End Sub
	Private Sub EditItemDataBinding(ByVal sender As Object, ByVal e As EventArgs)
		Dim cell As TableCell = sender
		Dim list As DropDownList = CType(cell.Controls(0), DropDownList)
		' A leading blank entry stays selected when the stored value matches no item.
		list.Items.Add(New ListItem(""))
		Dim source As Object
		For Each source In DataSource
			Dim i As ListItem
			Dim typeName As String = source.GetType.ToString
			' Strings serve as both text and value, so "A" and "B" give items "", "A" and "B";
			' other item types throw.
			If typeName = "System.String" Then
				i = New ListItem(CType(source, String), CType(source, String))
				list.Items.Add(i)
			ElseIf typeName = "System.Data.DataRowView" Then
				Dim rowView As DataRowView = source
				i = New ListItem(rowView.Item(DataTextField), rowView.Item(DataValueField))
				list.Items.Add(i)
			Else
				Throw New Exception("Invalid DataSource type.")
			End If
		Next
		Try
			Dim item As DataGridItem = CType(cell.NamingContainer, DataGridItem)
			With list.Items
				' The stored value is matched against item values, not their display text.
				Dim li As ListItem = .FindByValue(item.DataItem(DataField))
				If Not li Is Nothing Then
					li.Selected = True
				End If
			End With
		Catch ex As IndexOutOfRangeException
			Throw New Exception("Specified DataField was not found.")
		Catch ex As Exception
			Throw New Exception(If(ex.InnerException, ex).ToString, ex)
		End Try
	End Sub
End Class
