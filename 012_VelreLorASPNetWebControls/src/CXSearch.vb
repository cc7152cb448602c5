' Renders a search grid with one row per range filter, each row holding the field caption, an
' operator drop-down and two value cells, plus a button that posts back to the control. OnInit
' must run first: it takes the application proxy and the object layout from the hosting
' CXWebDataForm, and InitializeFilters, Render and RaisePostBackEvent all read columns from that
' layout. Render and RaisePostBackEvent share the filter collection and the form field names,
' which are a column name plus one of the NAMETAG suffixes. On postback the posted operators and
' values are written back into the filters, each filter is renamed to its table-qualified database
' name, and FiltersChanged is raised with the collection.
Option Explicit On 

Imports System.ComponentModel
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.UserInterface.Layout
Imports VelreLor.ASPNet.WebForm

<ToolboxData("<{0}:CXSearch runat=server></{0}:CXSearch>")> _
Public Class CXSearch
    Inherits System.Web.UI.WebControls.WebControl
    Implements IPostBackEventHandler

    ''' <summary>
    ''' Raised at the end of RaisePostBackEvent, after every filter has been updated from the posted
    ''' form, with the same collection instance the control holds.
    ''' </summary>
    Public Event FiltersChanged(ByVal objFilters As CXFilters)

    ''' <summary>
    ''' Filters shown and edited by the grid; when none are assigned or the collection is empty,
    ''' InitializeFilters fills it with one Equal filter per layout column.
    ''' </summary>
    Private mobjFilters As CXFilters

    Private mobjApp As IApplicationManager
    ''' <summary>
    ''' Layout of the form's object type, set in OnInit; it supplies the columns, captions, control
    ''' categories and lookup domains, so it must be set before rendering or handling a postback.
    ''' </summary>
    Private mobjLayout As CXObjectLay

    Private mstrHeaderCSS As String = ""
    Private mstrRowCSS As String = ""
    Private mstrEvenRowCSS As String = ""

    ''' <summary>
    ''' Suffixes appended to a column name to form the posted field names, e.g. column "Price" gives
    ''' "Price_Oper", "Price_Value1" and "Price_Value2".
    ''' </summary>
    Private Const NAMETAG_DB As String = "_dbName"
    Private Const NAMETAG_Oper As String = "_Oper"
    Private Const NAMETAG_Value1 As String = "_Value1"
    Private Const NAMETAG_Value2 As String = "_Value2"
    ''' <summary>
    ''' Value of the "&lt;None&gt;" entry that ValueListHtml puts first in each lookup list;
    ''' RaisePostBackEvent leaves a filter value unchanged when this is posted.
    ''' </summary>
    Private Const NO_SELECT As String = "-99999"

    Private Enum CssTypeEnum
        cteHeader
        cteRow
        cteEvenRow
    End Enum

    <Browsable(True), Bindable(True)> _
    Public Property HeaderCSS() As String
        Get
            Return mstrHeaderCSS
        End Get
        Set(ByVal Value As String)
            mstrHeaderCSS = Value
        End Set
    End Property

    <Browsable(True), Bindable(True)> _
    Public Property RowCSS() As String
        Get
            Return mstrRowCSS
        End Get
        Set(ByVal Value As String)
            mstrRowCSS = Value
        End Set
    End Property

    <Browsable(True), Bindable(True)> _
    Public Property EvenRowCSS() As String
        Get
            Return mstrEvenRowCSS
        End Get
        Set(ByVal Value As String)
            mstrEvenRowCSS = Value
        End Set
    End Property

    <Browsable(False), Bindable(False)> _
    Public Property Filters() As Object
        Get
            Return mobjFilters
        End Get
        Set(ByVal Value As Object)
            ' CType throws an InvalidCastException if anything other than a CXFilters or Nothing
            ' is assigned.
            mobjFilters = CType(Value, CXFilters)
        End Set
    End Property

    ''' <summary>
    ''' Returns an opening cell tag carrying the CSS class set for the given row kind; when that
    ''' class property is empty the class attribute is left out and the result is "&lt;td &gt;".
    ''' </summary>
    Private Function GetTDTagWithCss(ByVal intType As CssTypeEnum) As String
        Dim strClassTag As String

        Select Case intType
            Case CssTypeEnum.cteEvenRow
                If EvenRowCSS <> "" Then
                    strClassTag = "Class=""" & EvenRowCSS & """"
                End If
            Case CssTypeEnum.cteHeader
                If HeaderCSS <> "" Then
                    strClassTag = "Class=""" & HeaderCSS & """"
                End If
            Case CssTypeEnum.cteRow
                If RowCSS <> "" Then
                    strClassTag = "Class=""" & RowCSS & """"
                End If
        End Select

        Return "<td " & strClassTag & ">"
    End Function

    Protected Overloads Overrides Sub Render(ByVal output As System.Web.UI.HtmlTextWriter)
        Dim i As Integer
        Dim strSelect As String
        Dim objRangeFilter As CXRangeFilter
        Dim objField As CXField
        Dim eOddEven As CssTypeEnum

        Dim strDataGrid As String = "<table width=100%>"

        ' Guarantees filters exist before rows are built; with none assigned the grid gets one row
        ' per layout column.
        InitializeFilters()

        'Construct table grid
        strDataGrid = strDataGrid & "<tr>" & GetTDTagWithCss(CssTypeEnum.cteHeader) & "Field Name</td>" _
            & GetTDTagWithCss(CssTypeEnum.cteHeader) & "Operator</td>" & GetTDTagWithCss(CssTypeEnum.cteHeader) & "Value 1</td>" _
            & GetTDTagWithCss(CssTypeEnum.cteHeader) & "Value 2</td></tr>" & vbCrLf

        ' Row counter starting at 1, so the first, third and fifth filter rows take RowCSS and the
        ' second, fourth and sixth take EvenRowCSS.
        i = 1

        For Each objRangeFilter In mobjFilters

            If i Mod 2 <> 0 Then
                eOddEven = CssTypeEnum.cteRow
            Else
                eOddEven = CssTypeEnum.cteEvenRow
            End If

            ' Resolves the layout column even after a postback has rewritten ColumnName to the
            ' table-qualified database name.
            objField = GetLayoutColumn(objRangeFilter)

            ' The hidden input carries the column's table-qualified database name next to the
            ' caption; the operator list is named column plus "_Oper" so RaisePostBackEvent can
            ' read it back.
            strDataGrid = strDataGrid & "<tr>" _
                & GetTDTagWithCss(eOddEven) & "<INPUT name=" & objRangeFilter.ColumnName _
                & NAMETAG_DB & " style=""VISIBILITY: hidden;"" type=""text"" value=""" _
                & objField.DBNameIncludeTableName _
                & """>" & objField.FieldCaptionText _
                & "</td>" & GetTDTagWithCss(eOddEven) & OperatorHtml(objRangeFilter.ColumnName & NAMETAG_Oper, objRangeFilter.Operator) & "</td>"

            ' Lookup columns get two drop-downs built from the column's lookup domain;
            ' ValueListHtml names them with a "Value%%" placeholder that is replaced here, so
            ' field "Status" yields "Status_Value1" and "Status_Value2".
            If objField.FieldControlCategory = FieldControlCategoryEnum.Lookup Then
                strSelect = ValueListHtml(objField.FieldName, objRangeFilter.Value1)
                strDataGrid = strDataGrid & GetTDTagWithCss(eOddEven) & strSelect.Replace("Value%%", NAMETAG_Value1) & "</td>"

                strSelect = ValueListHtml(objField.FieldName, objRangeFilter.Value2)
                strDataGrid = strDataGrid & GetTDTagWithCss(eOddEven) & strSelect.Replace("Value%%", NAMETAG_Value2) & "</td>"
            Else
                ' Text values are HTML-encoded before going into the value attribute; a Nothing
                ' value renders an empty input.
                If Not objRangeFilter.Value1 Is Nothing Then
                    strDataGrid = strDataGrid & GetTDTagWithCss(eOddEven) & "<input name=""" _
                        & objRangeFilter.ColumnName & NAMETAG_Value1 & """ value=""" & System.Web.HttpUtility.HtmlEncode(CStr(objRangeFilter.Value1)) _
                        & """ style=""WIDTH: 100%""/></td>"
                Else
                    strDataGrid = strDataGrid & GetTDTagWithCss(eOddEven) & "<input name=""" _
                        & objRangeFilter.ColumnName & NAMETAG_Value1 & """ style=""WIDTH: 100%""/></td>"
                End If

                If Not objRangeFilter.Value2 Is Nothing Then
                    strDataGrid = strDataGrid & GetTDTagWithCss(eOddEven) & "<input name=""" _
                        & objRangeFilter.ColumnName & NAMETAG_Value2 & """ value=""" & System.Web.HttpUtility.HtmlEncode(CStr(objRangeFilter.Value2)) _
                        & """ style=""WIDTH: 100%""/></td>"
                Else
                    strDataGrid = strDataGrid & GetTDTagWithCss(eOddEven) & "<input name=""" _
                        & objRangeFilter.ColumnName & NAMETAG_Value2 & """ style=""WIDTH: 100%""/></td>"
                End If
            End If

            strDataGrid = strDataGrid & vbCrLf
            i = i + 1
        Next

        ' The button posts back with argument "search", which reaches RaisePostBackEvent; the
        ' argument itself is not examined there.
        strDataGrid = strDataGrid & "<tr><td colspan=4><input type=""button"" name=""btnPostback"" value=""Search Now!"" OnClick=""jscript:" & Page.GetPostBackEventReference(Me, "search") & """></td></tr>"

        strDataGrid = strDataGrid & "</table>"

        output.Write(strDataGrid)


    End Sub

    ''' <summary>
    ''' Builds a drop-down for a lookup column from its lookup domain, using the first column of
    ''' each row as the option value and the second as its text, after a leading "&lt;None&gt;"
    ''' option valued NO_SELECT. The option whose value string equals the given value is marked
    ''' Selected; a row whose value cannot be converted to a string counts as not selected, and with
    ''' a Nothing value no option is selected. The name ends in "Value%%" for the caller to replace.
    ''' </summary>
    Private Function ValueListHtml(ByVal strColName As String, ByVal value As Object) As String
        Dim objOptions As DataView
        Dim objOption As DataRow
        Dim bSelected As Boolean
        Dim strHtml As String = "<SELECT Name=""" & strColName & "Value%%"" style=""WIDTH: 100%"">"

        objOptions = mobjLayout.Columns(strColName).FieldLookupDomain
        strHtml = strHtml & "<Option Value=""-99999"">&lt;None&gt;</Option>"

        For Each objOption In objOptions.Table.Rows
            If Not value Is Nothing Then
                Try
                    bSelected = CStr(objOption(0)) = CStr(value)
                Catch
                    bSelected = False
                End Try
                If bSelected Then
                    strHtml = strHtml & "<Option Value=""" & objOption(0) & """ Selected>" _
                        & objOption(1) & "</Option>"
                Else
                    strHtml = strHtml & "<Option Value=""" & objOption(0) & """>" _
                        & objOption(1) & "</Option>"
                End If
            Else
                strHtml = strHtml & "<Option Value=""" & objOption(0) & """>" _
                        & objOption(1) & "</Option>"
            End If
        Next

        strHtml = strHtml & "</SElECT>"

        Return strHtml

    End Function

    ''' <summary>
    ''' Finds the layout column for a filter. After a postback ColumnName holds the table-qualified
    ''' database name and ColumnNameIncludeTableName is True, so the columns are scanned for a
    ''' matching DBNameIncludeTableName; otherwise, or when none matches, the name is used directly
    ''' as the column key.
    ''' </summary>
    Private Function GetLayoutColumn(ByVal objRangeFilter As CXRangeFilter) As CXField
        Dim objField As CXField

        If objRangeFilter.ColumnNameIncludeTableName Then
            For Each objField In mobjLayout.Columns
                If objField.DBNameIncludeTableName = objRangeFilter.ColumnName Then
                    Return objField
                End If
            Next
        End If

        Return mobjLayout.Columns(objRangeFilter.ColumnName)
    End Function

    Private Function SelectedString(ByVal Value As Boolean) As String
        If Value Then
            Return " Selected"
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Builds the operator drop-down with nine fixed choices whose option values are the numeric
    ''' ConditionOperator values; only the option equal to the filter's current operator gets "
    ''' Selected", and RaisePostBackEvent converts the posted number back with CInt.
    ''' </summary>
    Private Function OperatorHtml(ByVal strName As String, ByVal [operator] As ConditionOperator) As String
        Dim strHtml As String = "<SELECT Name=""" & strName & """ style=""WIDTH: 100%"">"

        strHtml = strHtml & "<Option Value=" & ConditionOperator.Between & SelectedString([operator] = ConditionOperator.Between) & ">Between...And</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.Equal & SelectedString([operator] = ConditionOperator.Equal) & ">=</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.Greater & SelectedString([operator] = ConditionOperator.Greater) & ">&gt;</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.EqualOrGreater & SelectedString([operator] = ConditionOperator.EqualOrGreater) & ">&gt;=</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.Less & SelectedString([operator] = ConditionOperator.Less) & ">&lt;</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.EqualOrLess & SelectedString([operator] = ConditionOperator.EqualOrLess) & ">&lt;=</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.NotBetween & SelectedString([operator] = ConditionOperator.NotBetween) & ">Not Between.And</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.Like & SelectedString([operator] = ConditionOperator.Like) & ">Like</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.NotLike & SelectedString([operator] = ConditionOperator.NotLike) & ">Not Like</Option>"

        strHtml = strHtml & "</SElECT>"

        Return strHtml

    End Function

    ''' <summary>
    ''' Creates the collection when none was assigned and, only when it is empty, adds one filter
    ''' per layout column keyed by the field name, with operator Equal and no values; a non-empty
    ''' collection is left as it is.
    ''' </summary>
    Private Sub InitializeFilters()
        Dim objField As CXField
        Dim objRangeFilter As CXRangeFilter

        If mobjFilters Is Nothing Then
            mobjFilters = New CXFilters
        End If

        If mobjFilters.Count = 0 Then
            For Each objField In mobjLayout.Columns
                objRangeFilter = New CXRangeFilter
                objRangeFilter.ColumnName = objField.FieldName
                objRangeFilter.Operator = ConditionOperator.Equal
                mobjFilters.Add(objRangeFilter)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Runs when the search button posts back. For each filter it reads the posted operator and
    ''' values under the same field names Render wrote: lookup lists are keyed by the field name and
    ''' a posted NO_SELECT keeps the previous value, while text inputs are keyed by the column name
    ''' and always overwrite both values, with Nothing when a field is absent from the form.
    ''' </summary>
    Public Overloads Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        Dim objRangeFilter As CXRangeFilter
        Dim objField As CXField

        InitializeFilters()

        For Each objRangeFilter In mobjFilters
            objField = GetLayoutColumn(objRangeFilter)
            'Read value from UI
            objRangeFilter.Operator = CType(CInt(Page.Request.Form(objRangeFilter.ColumnName & NAMETAG_Oper)), ConditionOperator)
            If objField.FieldControlCategory = FieldControlCategoryEnum.Lookup Then
                If Page.Request.Form(objField.FieldName & NAMETAG_Value1) <> NO_SELECT Then
                    objRangeFilter.Value1 = Page.Request.Form(objField.FieldName & NAMETAG_Value1)
                End If

                If Page.Request.Form(objField.FieldName & NAMETAG_Value2) <> NO_SELECT Then
                    objRangeFilter.Value2 = Page.Request.Form(objField.FieldName & NAMETAG_Value2)
                End If
            Else
                objRangeFilter.Value1 = Page.Request.Form(objRangeFilter.ColumnName & NAMETAG_Value1)
                objRangeFilter.Value2 = Page.Request.Form(objRangeFilter.ColumnName & NAMETAG_Value2)
            End If

            ' Renames the filter to the table-qualified database name, which is why
            ' GetLayoutColumn also matches on that form on later renders or postbacks.
            objRangeFilter.ColumnName = objField.DBNameIncludeTableName
            objRangeFilter.ColumnNameIncludeTableName = True
        Next

        RaiseEvent FiltersChanged(mobjFilters)

    End Sub

    ''' <summary>
    ''' The hosting page must be a CXWebDataForm, or the cast throws; the layout is picked by the
    ''' name of the form's object type.
    ''' </summary>
    Protected Overrides Sub OnInit(ByVal e As System.EventArgs)
        MyBase.OnInit(e)
        Dim objDataForm As CXWebDataForm
        objDataForm = CType(Page, CXWebDataForm)
        mobjApp = objDataForm.Proxy
        mobjLayout = mobjApp.GetLayout.CXObjectLays(objDataForm.ObjectType.Name)
    End Sub

End Class
