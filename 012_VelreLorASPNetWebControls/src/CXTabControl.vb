' Shows its list items as a one-row strip of clickable tab cells, and a click posts back that
' cell's index to select the tab. Each item's Value names a control that is shown while that item
' is selected and hidden otherwise.
Option Strict On
Option Explicit On 

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports VelreLor.BusinessObject

Public Class CXTabControl
    Inherits ListControl
    Implements IPostBackEventHandler

    Private mobjTable As Table
    ''' <summary>
    ''' Makes the clicked index the selection, then for each item looks up the control named by its
    ''' Value on the page and, failing that, in this control's naming container; items with no
    ''' matching control are skipped. Any exception during this is swallowed, so
    ''' SelectedIndexChanged is still raised.
    ''' </summary>
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent

        Me.SelectedIndex = CInt(eventArgument)

        Try
            Dim li As ListItem
            Dim ctl As Control
            For Each li In Items
                ctl = Me.Page.FindControl(li.Value)
                If ctl Is Nothing AndAlso Not Me.NamingContainer Is Nothing Then
                    ctl = Me.NamingContainer.FindControl(li.Value)
                End If
                If Not ctl Is Nothing Then
                    If li.Selected Then
                        ctl.Visible = True
                    Else
                        ctl.Visible = False
                    End If
                End If
            Next


        Catch
        End Try

        OnSelectedIndexChanged(EventArgs.Empty)

    End Sub
    Protected Overrides Sub CreateChildControls()
        Dim i As Integer
        Dim cell As TableCell

        Dim row As New TableRow

        mobjTable = New Table
        mobjTable.CellPadding = 2
        mobjTable.CellSpacing = 0
        mobjTable.Attributes.Add("style", "BEHAVIOR: url(#default#savehistory); COLOR: #ffffff")
        mobjTable.Attributes.Add("bgColor", "#6699cc")
        mobjTable.Rows.Add(row)

        Dim item As ListItem

        For i = 0 To Me.Items.Count - 1
            item = Me.Items(i)
            cell = New TableCell

            ' The cell at SelectedIndex gets class "clsTabSelected"; with SelectedIndex -1 every
            ' cell gets "clsTab".
            If i = Me.SelectedIndex Then
                cell.CssClass = "clsTabSelected"
            Else
                cell.CssClass = "clsTab"
            End If

            cell.Text = " " & item.Text & " "

            ' Each cell posts back its own zero-based index, e.g. the third tab sends "2".
            cell.Attributes.Add("OnClick", "jscript:" & Me.Page.GetPostBackEventReference(Me, CStr(i)))
            row.Cells.Add(cell)

        Next
        Controls.Add(mobjTable)
    End Sub

    ''' <summary>
    ''' Renders only the table built in CreateChildControls, so nothing is written if it has not
    ''' been built.
    ''' </summary>
    Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
        If Not mobjTable Is Nothing Then
            mobjTable.RenderControl(writer)
        End If
    End Sub

End Class
