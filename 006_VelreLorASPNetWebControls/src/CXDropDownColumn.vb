Imports Microsoft.VisualBasic
Imports System
Imports System.Collections
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>
''' Summary of CXDropDownColumn.
''' </summary>
Public Class CXDropDownColumn : Inherits DataGridColumn
    ''' <summary>
    ''' The lookup list. Display mode needs a DataView here to look up text; edit mode accepts a
    ''' collection of strings or DataRowView objects.
    ''' </summary>
    Public DataSource As ICollection
    ''' <summary>
    ''' The column in the grid's data item that holds the stored value to look up.
    ''' </summary>
    Public DataField As String
    Public DataTextField As String
    Public DataValueField As String
    ''' <summary>
    ''' The prefix for the IDs of the controls this column adds to its cells.
    ''' </summary>
    Public ControlKey As String
    ''' <summary>
    ''' When True, each item and edit cell also carries a hidden text box holding the raw value,
    ''' so that value is posted back with the form.
    ''' </summary>
    Public IsPrimaryKey As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Only attaches data-binding handlers and creates child controls here; the text and list
    ''' contents are filled in when the cell's DataBinding event fires.
    ''' </summary>
    Public Overrides Sub InitializeCell(ByVal cell As TableCell, ByVal columnIndex As Int32, ByVal itemType As ListItemType)
        MyBase.InitializeCell(cell, columnIndex, itemType)


        Select Case itemType

            Case ListItemType.Header
                'Header 
            Case ListItemType.Item, ListItemType.AlternatingItem
                AddHandler cell.DataBinding, AddressOf ItemDataBinding

                If Me.IsPrimaryKey Then
                    ' The hidden box's ID is ControlKey plus three underscores, and both
                    ' binding handlers find it by that ID.
                    Dim objSafeValue As New TextBox
                    objSafeValue.ID = Me.ControlKey + "___"
                    cell.Controls.Add(objSafeValue)
                    objSafeValue.Style.Add("display", "none")
                End If

            Case ListItemType.EditItem

                AddHandler cell.DataBinding, AddressOf EditItemDataBinding

                ' Added first so that EditItemDataBinding can reach it as Controls(0).
                Dim objDropDownList As New DropDownList
                objDropDownList.ID = Me.ControlKey + "E"
                objDropDownList.Width = Unit.Percentage(100)
                cell.Controls.Add(objDropDownList)

                If Me.IsPrimaryKey Then
                    Dim objSafeValue As New TextBox
                    objSafeValue.ID = Me.ControlKey + "___"
                    cell.Controls.Add(objSafeValue)
                    objSafeValue.Style.Add("display", "none")
                End If

        End Select

    End Sub

    Private Sub ItemDataBinding(ByVal sender As Object, ByVal e As EventArgs)
        ' With no DataSource, the cell is left empty.
        If Me.DataSource Is Nothing Then
            Exit Sub
        End If

        Dim cell As TableCell = CType(sender, TableCell)

        Dim item As DataGridItem = CType(cell.NamingContainer, DataGridItem)

        Dim oTextToDisplay As String

        Try

            Dim oValue As Object

            oValue = item.DataItem(Me.DataField)

            If TypeOf (Me.DataSource) Is DataView Then
                Dim oSourceView As DataView = CType(Me.DataSource, DataView)
                ' oLookupView refers to the same DataView, so the Sort set on the next line
                ' stays on DataSource after binding.
                Dim oLookupView As DataView = oSourceView
                oLookupView.Sort = oSourceView.Table.Columns(Me.DataValueField).ColumnName

                Dim index As Int32

                ' For Guid key columns, the value is converted through its string form into a
                ' Guid before Find compares it with the column.
                If oSourceView.Table.Columns(Me.DataValueField).DataType Is GetType(System.Guid) Then
                    index = oLookupView.Find(New System.Guid(Me.HandleValue(oValue)))
                Else
                    index = oLookupView.Find(oValue)
                End If

                ' A value with no matching lookup row is shown as its own text.
                If index = -1 Then
                    oTextToDisplay = Me.HandleValue(oValue)
                Else
                    oTextToDisplay = CType(oLookupView(index)(Me.DataTextField), String)
                End If

                oLookupView = Nothing

            Else
                oTextToDisplay = Me.HandleValue(oValue)
            End If

            If Me.IsPrimaryKey Then
                Dim objSafeValue As TextBox = CType(cell.FindControl(Me.ControlKey + "___"), TextBox)
                objSafeValue.Text = Me.HandleValue(oValue)
                ' Setting Text would replace the child controls, so the cell is cleared and
                ' rebuilt with a literal for the display text followed by the hidden box.
                cell.Text = ""
                cell.Controls.Clear()
                Dim objLiteral As New Literal()
                objLiteral.Text = FormatText(oTextToDisplay)
                cell.Controls.Add(objLiteral)
                cell.Controls.Add(objSafeValue)
            Else
                cell.Text = FormatText(oTextToDisplay)
            End If

        Catch exceptionObj As IndexOutOfRangeException
            ' A missing column in the data item surfaces as IndexOutOfRangeException and is
            ' thrown again with this message.
            Throw New Exception("Specified DataField was not found.")

        Catch exceptionObj As Exception
            Throw New Exception(If(exceptionObj.InnerException, exceptionObj).ToString())

        End Try

    End Sub

    Private Function FormatText(ByVal s As String) As String
        ' Encodes the text and keeps it on one line inside a span clipped to the cell width.
        Return "<span STYLE =""text-overflow : ellipsis; overflow : hidden;width:100%""><nobr>" + HttpUtility.HtmlEncode(s) + "</nobr></span>"
    End Function

    Private Sub EditItemDataBinding(ByVal sender As Object, ByVal e As EventArgs)
        If Me.DataSource Is Nothing Then
            Exit Sub
        End If

        Dim cell As TableCell = CType(sender, TableCell)

        Dim editDropDownList As DropDownList = CType(cell.Controls(0), DropDownList)
        ' A blank first entry stays selected when the stored value matches no item.
        editDropDownList.Items.Add(New ListItem(""))

        Dim oDataItem As Object

        Dim oLookupRowView As DataRowView
        Dim oListItem As ListItem

        For Each oDataItem In Me.DataSource
            ' Types are matched by full name, so only exact String or DataRowView elements are
            ' accepted; any other element stops binding with an exception.
            Select Case oDataItem.GetType.ToString
                Case "System.String"
                    oListItem = New ListItem(CType(oDataItem, String), CType(oDataItem, String))
                    editDropDownList.Items.Add(oListItem)
                Case "System.Data.DataRowView"
                    oLookupRowView = CType(oDataItem, DataRowView)
                    oListItem = New ListItem(CType(oLookupRowView(Me.DataTextField), String), Me.HandleValue(oLookupRowView(Me.DataValueField)))
                    editDropDownList.Items.Add(oListItem)
                Case Else
                    Throw New Exception("Invalid DataSource type.")
            End Select
        Next

        Dim li As ListItem

        Try

            Dim item As DataGridItem = CType(cell.NamingContainer, DataGridItem)

            ' Finds the entry whose value equals the row's stored value; if nothing matches,
            ' the blank entry remains selected.
            li = editDropDownList.Items.FindByValue(Me.HandleValue(item.DataItem(Me.DataField)))

            If Me.IsPrimaryKey Then
                Dim objSafeValue As TextBox = CType(cell.FindControl(Me.ControlKey + "___"), TextBox)
                objSafeValue.Text = Me.HandleValue(item.DataItem(Me.DataField))
            End If

        Catch exceptionObj As IndexOutOfRangeException
            Throw New Exception("Specified DataField was not found.")

        Catch exceptionObj As Exception
            Throw New Exception(If(exceptionObj.InnerException, exceptionObj).ToString())
        End Try

        If Not li Is Nothing Then
            li.Selected = True
        End If

    End Sub

    Private Function HandleValue(ByVal obj As Object) As String
        ' A Guid becomes its standard string form; anything else is converted with CType, so
        ' it must be convertible to String.
        If TypeOf (obj) Is Guid Then
            Return CType(obj, System.Guid).ToString()
        Else
            Return CType(obj, String)
        End If
    End Function

End Class
