' Applies a layout definition and the current user's permissions to a DataGrid that follows a
' fixed column convention. Column 0 is the record link, column 1 the edit column, column 2 the
' delete button column, and column 3 onward are data fields keyed by SortExpression. The object
' layout is looked up by object name and the visible-column list by list name. Grid colours and
' pager style are set first, then each column is styled. Last, permissions decide whether the edit
' and delete columns and the footer are shown.
Imports System.Web.UI.WebControls
Imports System.Data
Imports VelreLor.UserInterface.Layout
Imports VelreLor.Configuration
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject.Security
Imports VelreLor.ASPNet.WebForm
Imports VelreLor.ASPNet.WebControls
Imports System.Web.UI

Public Class CXGridFormatter
    ''' <summary>
    ''' Preconditions: column 1 must be an EditCommandColumn and column 2 a ButtonColumn, or the
    ''' assignments below throw. Every column from 3 must have a SortExpression naming a field in
    ''' the object layout's Columns.
    ''' </summary>
    Public Overloads Shared Sub FormatGrid(ByVal objGrid As DataGrid, ByVal strObjectName As String, ByVal objApp As IApplicationManager, ByVal strColumnListName As String)
        Dim intIndex As Integer
        Dim objCXLayoutFile As CXLayoutFile = objApp.GetLayout
        Dim objCXObjectLay As CXObjectLay
        Dim objcxColumnList As CXColumnList
        Dim objField As CXField
        Dim HEAD As DataGridColumn
        Dim ed As EditCommandColumn
        Dim bn As ButtonColumn
        objCXObjectLay = objCXLayoutFile.CXObjectLays(strObjectName)
        objcxColumnList = objCXObjectLay.ColumnLists(strColumnListName)
        Dim objLookups As DataView
        Dim objstl As CXFormatStyle
        ' Odd/even colouring happens only when the layout asks for it; the odd colour comes from
        ' the layout, the alternating colour is fixed.
        If objCXObjectLay.UseOddEvenColor Then
            objGrid.BackColor = objCXObjectLay.OddColor
            objGrid.AlternatingItemStyle.BackColor() = Drawing.Color.FromName("#D4DEF1")
        End If
        objGrid.BorderColor = Drawing.Color.FromName("#98B4E2")
        objGrid.PagerStyle.CssClass = "ListHeader"
        Dim strRoot As String = ConfigurationSettings.AppSettings("Root")
        For intIndex = 0 To objGrid.Columns.Count - 1
            HEAD = objGrid.Columns(intIndex)
            HEAD.HeaderStyle.CssClass = "ListHeader"
            HEAD.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            HEAD.HeaderStyle.VerticalAlign = VerticalAlign.Middle
            HEAD.HeaderStyle.Wrap = False
            HEAD.ItemStyle.Wrap = False
            Select Case intIndex
                Case 0
                    'FICHA:
                    HEAD.ItemStyle.CssClass = "ListHeader"

                Case 1
                    'EDICION:
                    ed = HEAD
                    ed.HeaderImageUrl = strRoot & "/images/id_edit.gif"
                    ' Edit, save and cancel buttons render as image tags whose alt text comes from
                    ' the global resources Save, Undo and Edit.
                    ed.UpdateText = "<img src=" & strRoot & _
                        "/images/ID_save.gif border=0 align=absmiddle alt='" & CXWebFormBase.GetGlobalResourceString( _
                        "Save") & "' />"

                    ed.CancelText = "<img src=" & strRoot & _
                        "/images/ID_cancel.gif border=0 align=absmiddle alt='" & CXWebFormBase.GetGlobalResourceString( _
                        "Undo") & "' />"

                    ed.EditText = "<img src=" & strRoot & _
                        "/images/ID_edit_line.gif border=0 align=absmiddle alt='" & CXWebFormBase.GetGlobalResourceString( _
                        "Edit") & "' />"

                    ed = Nothing
                Case 2

                    'DELETE:
                    bn = HEAD
                    bn.HeaderImageUrl = strRoot & "/images/id_delete.gif"
                    bn.Text = "<img src=" & strRoot & _
                        "/images/ID_delete.gif border=0 align=absmiddle alt='" & CXWebFormBase.GetGlobalResourceString( _
                        "Delete") & "' >"

                    bn = Nothing
            End Select

            ' Indexes 0 to 2 are the fixed command columns, handled in the Else branch; everything
            ' above is a data field.
            If intIndex > 2 Then
                'CAMPOS:

                objField = objCXObjectLay.Columns(HEAD.SortExpression)
                objstl = objField.FormatStyle
                ' A field whose format style names an icon gets it before the caption; for
                ' example, icon name star yields Root/images/star.gif. The nobr tag keeps the
                ' header on one line.
                If Not objstl Is Nothing AndAlso objstl.BMPIconName <> "" Then
                    HEAD.HeaderText = "<nobr><img align=absmiddle src=""" & strRoot & "/images/" & objstl.BMPIconName & ".gif"" border=""0"" />" & objField.FieldCaptionText & "</nobr>"
                Else
                    HEAD.HeaderText = "<nobr>" & objField.FieldCaptionText & "</nobr>"
                End If

                ' A width of -1 means none was defined, leaving the grid's default width.
                If objField.Width <> -1 Then
                    'If the field has width, then use the value defined by the user

                    HEAD.ItemStyle.Width = Unit.Pixel(objField.Width)
                End If

                Select Case objField.FieldControlAlign
                    Case FieldControlAlignEnum.Center
                        HEAD.ItemStyle.HorizontalAlign = HorizontalAlign.Center

                    Case FieldControlAlignEnum.Left
                        HEAD.ItemStyle.HorizontalAlign = HorizontalAlign.Left


                    Case FieldControlAlignEnum.Right
                        HEAD.ItemStyle.HorizontalAlign = HorizontalAlign.Right

                    ' Any other alignment leaves the item style untouched.
                    Case Else

                End Select

                'SETEA SI LA COLUMNA SE VA A DESPLEGAR EN LA GRID QUE SE ESTA BINDEANDO 
                'ESTO DE ACUERDO CON EL LISTADO DE COLUMNAS ESPECIFICO PARA ESE GRID
                HEAD.Visible = objcxColumnList.FieldColumns.Contains(HEAD.SortExpression)

                ' Binds lookup values into drop-down columns: column 0 of the lookup table is the
                ' value and column 1 the display text. Any exception leaves the column as it is.
                ' That includes a column that is not a CXDropDownColumn, a page that is not a
                ' CXWebDataForm, or a field without a lookup domain.
                Try

                    Dim drop As CXDropDownColumn
                    drop = HEAD
                    objLookups = CType(objGrid.Page, CXWebDataForm).GetLookupDomain(objField)
                    With drop
                        .DataSource = objLookups
                        'Carga de la grid las propiedades del Campo.
                        .DataValueField = objLookups.Table.Columns(0).ColumnName
                        .DataTextField = objLookups.Table.Columns(1).ColumnName
                    End With
                Catch xc As Exception
                    'No hay lookup domain
                End Try


            Else
                'FICHA/

                HEAD.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
                HEAD.ItemStyle.HorizontalAlign = HorizontalAlign.Center
                ' The fixed command columns are 16 pixels wide; a Unit built from a bare number is
                ' in pixels.
                HEAD.HeaderStyle.Width = New Unit(16)
                HEAD.ItemStyle.Width = New Unit(16)
            End If
        Next intIndex

        Try
            ' The grid is restricted if the thread principal lacks write, delete or insert rights
            ' on this object. No write right hides the edit column, no delete right hides the
            ' delete column, and the footer shows only with insert rights.
            Dim objPrincipal As CXBusinessPrincipal = Threading.Thread.CurrentPrincipal
            If objPrincipal.WriteOK(strObjectName) = False Then
                objGrid.Columns(1).Visible = False
            End If

            If objPrincipal.DeleteOK(strObjectName) = False Then
                objGrid.Columns(2).Visible = False
            End If

            objGrid.ShowFooter = objPrincipal.InsertOK(strObjectName)
            objPrincipal = Nothing
        Catch
            ' If the principal is not a CXBusinessPrincipal or any check throws, the edit column,
            ' delete column and footer are all hidden.
            objGrid.ShowFooter = False
            objGrid.Columns(1).Visible = False
            objGrid.Columns(2).Visible = False

        End Try
    End Sub

End Class
