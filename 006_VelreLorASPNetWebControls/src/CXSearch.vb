Imports System
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization
Imports System.Drawing.Design
Imports System.Web.UI
Imports System.Web.UI.Design


Imports VelreLor.UserInterface.Layout
Imports VelreLor.Configuration
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.ASPNet.WebControls.Resources

'''VelreLor.Web.WebControls.CXSearchBegin
'''CXClassFriendlyName="Search Page Control"
'''CXControlCaptionText="Search Page Control"
'''<summary>
''' CXSearch control for VelreLor
'''</summary>
'''VelreLor.Web.WebControls.CXSearchEnd
<ToolboxData("<{0}:CXSearch runat=server></{0}:CXSearch>")> _
Partial Public Class CXSearch
    Inherits System.Web.UI.WebControls.WebControl
    Implements System.Web.UI.IPostBackEventHandler

#Region " Private Constants "

    ''' <summary>
    ''' Form field names are built as the filter's ColumnName plus one of these suffixes, so
    ''' Render and RaisePostBackEvent must use the same tags. For a column Price, the operator
    ''' list posts as Price_Oper and the value boxes post as Price_Value1 and Price_Value2.
    ''' </summary>
    Private Const NAMETAG_DB As String = "_dbName"
    Private Const NAMETAG_Oper As String = "_Oper"
    Private Const NAMETAG_Value1 As String = "_Value1"
    Private Const NAMETAG_Value2 As String = "_Value2"
    ''' <summary>
    ''' Posted value that means no lookup item was chosen. It has to equal the literal value of
    ''' the first option written by ValueListHtml, or RaisePostBackEvent would store it as a
    ''' real filter value.
    ''' </summary>
    Private Const NO_SELECT As String = "-99999"
#End Region


    '''VelreLor.Web.WebControls.CXSearchMethodBegin        
    '''	<method 
    '''		name="FiltersChanged"
    '''		devdoc="This event is Fired when search button is clicked."/>
    '''	
    '''	<param  
    '''		type="VelreLor.BusinessObject.Filters.CXFilters"
    '''		name="Filters"
    '''		devdoc="User entered filters for query."/>
    '''
    '''VelreLor.Web.WebControls.CXSearchMethodEnd
    Public Event FiltersChanged(ByVal objFilters As VelreLor.BusinessObject.Filters.CXFilters)


    ''' <summary>
    ''' Field layout of the business object, set in OnInit from the hosting page's proxy.
    ''' Render, ValueListHtml, InitializeFilters and RaisePostBackEvent all look columns up in
    ''' it, so it must be set before any of them run.
    ''' </summary>
    Private mobjLayout As CXObjectLay
    ''' <summary>
    ''' Not saved in view state. On a search postback it is filled from the posted form in
    ''' RaisePostBackEvent; otherwise InitializeFilters creates one empty filter per layout
    ''' column when it is empty.
    ''' </summary>
    Private mobjFilters As CXFilters

    ''' <summary>
    ''' Replacing the layout after OnInit changes which columns InitializeFilters builds and
    ''' which captions and lookups Render reads.
    ''' </summary>
    Public Property Layout() As CXObjectLay
        Get
            Return mobjLayout
        End Get
        Set(ByVal Value As CXObjectLay)
            mobjLayout = Value
        End Set
    End Property


    '''VelreLor.Web.WebControls.CXSearchPropertyBegin        
    '''	<property 
    '''		name="ColumnWidth"
    '''		devdoc="This property determines the width for each column. If its little numery is used, it will be the percentage for the table cell in a browser. Otherwise, it is the width for pixels."
    '''		category="Style" >
    '''	</property>	 
    '''VelreLor.Web.WebControls.CXSearchPropertyEnd
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content), _
   NotifyParentProperty(True), Category("Style"), _
   Description("The width for each column.")> _
    Public Overridable ReadOnly Property ColumnWidth() As CXColumnWidth
        Get
            ' Created on first access. If view state tracking has already begun, the new
            ' object starts tracking at once so later changes are saved; otherwise
            ' TrackViewState starts it along with the style objects.
            If _ColumnWidth Is Nothing Then
                _ColumnWidth = New CXColumnWidth()
                If (IsTrackingViewState) Then
                    CType(_ColumnWidth, IStateManager).TrackViewState()
                End If
            End If
            Return _ColumnWidth
        End Get
    End Property

    '''VelreLor.Web.WebControls.CXSearchPropertyBegin        
    '''	<property 
    '''		name="Searching"
    '''		devdoc="If reset button is clicked, this property is set True. If search button is clicked, it is False."/>	 
    '''VelreLor.Web.WebControls.CXSearchPropertyEnd
    <Browsable(False), Bindable(False)> _
    Public Property Searching() As Boolean
        Get
            ' A value never set in view state reads as False.
            Dim o As Object = ViewState("Searching")
            If o Is Nothing Then
                Return False
            End If
            Return CType(o, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ViewState("Searching") = Value
        End Set
    End Property

    ''' <summary>
    ''' These stay Nothing until their property is first read, and SaveViewState and
    ''' TrackViewState skip the ones still Nothing.
    ''' </summary>
    Private _HeaderStyle, _RowStyle, _EvenRowStyle As CXStyle
    Private _ColumnWidth As CXColumnWidth


    '''VelreLor.Web.WebControls.CXSearchPropertyBegin        
    '''	<property 
    '''		name="HeaderStyle"
    '''		devdoc="the style used to customize headers in the search page."
    '''		category="Style" >
    '''	</property>	 
    '''VelreLor.Web.WebControls.CXSearchPropertyEnd
    <Category("Style"), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content), _
    NotifyParentProperty(True), DescriptionAttribute("The style used to customize headers in the search page."), _
    PersistenceMode(PersistenceMode.InnerProperty)> _
    Public Overridable ReadOnly Property HeaderStyle() As CXStyle
        Get
            ' Same lazy creation and tracking rule as ColumnWidth.
            If _HeaderStyle Is Nothing Then
                _HeaderStyle = New CXStyle()
                If (IsTrackingViewState) Then
                    CType(_HeaderStyle, IStateManager).TrackViewState()
                End If
            End If
            Return _HeaderStyle
        End Get
    End Property

    '''VelreLor.Web.WebControls.CXSearchPropertyBegin        
    '''	<property 
    '''		name="RowStyle"
    '''		devdoc="the style used to customize rows in the search page."
    '''		category="Style" >
    '''	</property>	 
    '''VelreLor.Web.WebControls.CXSearchPropertyEnd

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content), _
    NotifyParentProperty(True), Category("Style"), _
    DescriptionAttribute("The style used to customize rows in the search page."), _
    PersistenceMode(PersistenceMode.InnerProperty)> _
    Public Overridable ReadOnly Property RowStyle() As CXStyle
        Get
            ' Same lazy creation and tracking rule as HeaderStyle.
            If _RowStyle Is Nothing Then
                _RowStyle = New CXStyle()
                If (IsTrackingViewState) Then
                    CType(_RowStyle, IStateManager).TrackViewState()
                End If
            End If
            Return _RowStyle
        End Get
    End Property

    '''VelreLor.Web.WebControls.CXSearchPropertyBegin        
    '''	<property 
    '''		name="EvenRowStyle"
    '''		devdoc="the style used to customize even rows in the search page."
    '''		category="Style" >
    '''	</property>	 
    '''VelreLor.Web.WebControls.CXSearchPropertyEnd 

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content), _
    NotifyParentProperty(True), Category("Style"), _
    DescriptionAttribute("The style used to customize even rows in the search page."), _
    PersistenceMode(PersistenceMode.InnerProperty)> _
    Public Overridable ReadOnly Property EvenRowStyle() As CXStyle
        Get
            ' Same lazy creation and tracking rule as HeaderStyle.
            If _EvenRowStyle Is Nothing Then
                _EvenRowStyle = New CXStyle()
                If (IsTrackingViewState) Then
                    CType(_EvenRowStyle, IStateManager).TrackViewState()
                End If
            End If
            Return _EvenRowStyle
        End Get
    End Property

    '''VelreLor.Web.WebControls.CXSearchPropertyBegin        
    '''	<property 
    '''		name="Filters"
    '''		devdoc="This property is used to get the user entered filters."/>	 
    '''VelreLor.Web.WebControls.CXSearchPropertyEnd	
    <Bindable(False), Browsable(False)> _
    Public Property Filters() As Object
        Get
            Return mobjFilters
        End Get
        Set(ByVal Value As Object)
            ' Any value other than a CXFilters or Nothing makes this CType throw an
            ' InvalidCastException.
            mobjFilters = CType(Value, CXFilters)
        End Set
    End Property


#Region " Private Types "
    ''' <summary>
    ''' Selects which of the three styles GetTDTagWithCss writes onto a table cell.
    ''' </summary>
    Private Enum CssTypeEnum
        cteHeader
        cteRow
        cteEvenRow
    End Enum
#End Region


    ''Reviewed
    Private Function GetTDTagWithCss(ByVal intType As CssTypeEnum, ByVal ColIndex As Integer) As String
        ' Stays Nothing when the chosen style is empty. VB string concatenation treats Nothing
        ' as empty, so an unstyled, unsized cell comes out as "<td  >".
        Dim strCss As String
        'Composing the Item style.
        Select Case intType
            Case CssTypeEnum.cteEvenRow
                ' A CSS class takes precedence over the style's own properties; the properties
                ' are written inline through ToCss only when no class is set.
                If Not Me.EvenRowStyle.IsEmpty Then
                    If EvenRowStyle.CssClass <> String.Empty Then
                        strCss = "class=""" + Me.EvenRowStyle.CssClass + """"
                    Else
                        strCss = "style=""" + Me.EvenRowStyle.ToCss() + """"
                    End If
                End If
            Case CssTypeEnum.cteHeader
                If Not Me.HeaderStyle.IsEmpty Then
                    If HeaderStyle.CssClass <> String.Empty Then
                        strCss = "class=""" + Me.HeaderStyle.CssClass + """"
                    Else
                        strCss = "style=""" + Me.HeaderStyle.ToCss() + """"
                    End If
                End If
            Case CssTypeEnum.cteRow
                If Not Me.RowStyle.IsEmpty Then
                    If RowStyle.CssClass <> String.Empty Then
                        strCss = "class=""" + Me.RowStyle.CssClass + """"
                    Else
                        strCss = "style=""" + Me.RowStyle.ToCss() + """"
                    End If
                End If
        End Select


        ' Reads the field rather than the ColumnWidth property, so no width object is created
        ' just to render. Column indexes 0 to 3 map to field name, operator, value 1 and value
        ' 2, and any other index adds no width.
        If Not Me._ColumnWidth Is Nothing Then
            Select Case ColIndex
                Case 0
                    If Not Me._ColumnWidth.FieldName.IsEmpty Then
                        ' The unit is written with invariant culture, so a width renders in
                        ' the same form, such as 30% or 120px, whatever the server culture.
                        strCss += " width=""" + Me._ColumnWidth.FieldName.ToString(System.Globalization.CultureInfo.InvariantCulture) + """"
                    End If
                Case 1
                    If Not Me._ColumnWidth.Operator.IsEmpty Then
                        strCss += " width=""" + Me._ColumnWidth.Operator.ToString(System.Globalization.CultureInfo.InvariantCulture) + """"
                    End If
                Case 2
                    If Not Me._ColumnWidth.Value1.IsEmpty Then
                        strCss += " width=""" + Me._ColumnWidth.Value1.ToString(System.Globalization.CultureInfo.InvariantCulture) + """"
                    End If
                Case 3
                    If Not Me._ColumnWidth.Value2.IsEmpty Then
                        strCss += " width=""" + Me._ColumnWidth.Value2.ToString(System.Globalization.CultureInfo.InvariantCulture) + """"
                    End If
            End Select
        End If

        Return ("<td " + strCss + " >")
    End Function

    '''VelreLor.Web.WebControls.CXSearchMethodBegin        
    '''	<method 
    '''		name="Render"
    '''		devdoc="Draws this control"/>	 
    '''	<param  
    '''		type="System.Web.UI.HtmlTextWriter"
    '''		name="output"
    '''		devdoc="This html writer is used to write the control to html"/>
    '''VelreLor.Web.WebControls.CXSearchMethodEnd	
    Protected Overrides Sub Render(ByVal output As System.Web.UI.HtmlTextWriter)
        'Creates filters 
        InitializeFilters()
        ' InitializeFilters above guarantees a collection that is not Nothing and whose column
        ' names are bare database names, which the layout lookups below need.
        Dim objFilters As CXFilters = CType(Filters, CXFilters)

        Try
            Dim strOutput As String
            ' The whole table is built in one string and written once at the end, so an
            ' exception part-way through discards everything built so far.
            strOutput = "<table width=100% cellspacing=""0"" bordercolor=""#98B4E2"" border=""1""  cellpadding=""2"" "
            strOutput = strOutput + "style=""background-color:window;border-color:#98B4E2;border-style:None;border-collapse:collapse;"""
            strOutput = strOutput + ">"

            strOutput = strOutput + "<tr height=""28px"">"
            ' Header cells use column indexes 0 to 3, so each one gets the same width as the
            ' data cells beneath it.
            strOutput = strOutput + GetTDTagWithCss(CssTypeEnum.cteHeader, 0)
            strOutput = strOutput + Strings.GetResourceString("FieldName") + "</td>"
            strOutput = strOutput + GetTDTagWithCss(CssTypeEnum.cteHeader, 1)
            strOutput = strOutput + Strings.GetResourceString("Operator") + "</td>"
            strOutput = strOutput + GetTDTagWithCss(CssTypeEnum.cteHeader, 2)
            strOutput = strOutput + Strings.GetResourceString("value1") + "</td>"
            strOutput = strOutput + GetTDTagWithCss(CssTypeEnum.cteHeader, 3)
            strOutput = strOutput + Strings.GetResourceString("value2") + "</td></tr>" + vbNewLine

            Dim i As Integer = 0
            Dim styleType As CssTypeEnum
            Dim objFilter As CXRangeFilter
            Dim strHtmlValueList As String
            For Each objFilter In objFilters
                ' The count rises before the test, so the first data row gets RowStyle, the
                ' second EvenRowStyle, and so on alternately.
                i += 1
                If i Mod 2 = 1 Then
                    styleType = CssTypeEnum.cteRow
                Else
                    styleType = CssTypeEnum.cteEvenRow
                End If

                strOutput = strOutput + "<tr>"
                strOutput = strOutput + GetTDTagWithCss(styleType, 0)
                ' Hidden box posted as ColumnName_dbName that holds the table-qualified
                ' database name from the layout.
                strOutput = strOutput + "<INPUT name=" + objFilter.ColumnName + _
                "_dbName style=""VISIBILITY: hidden;"" type=""text"" value=""" + _
                mobjLayout.Columns.ItemByDbFieldName(objFilter.ColumnName).DBNameIncludeTableName + """>"
                strOutput = strOutput + mobjLayout.Columns.ItemByDbFieldName(objFilter.ColumnName).FieldCaptionText + "</td>"

                'operator html
                strOutput = strOutput + GetTDTagWithCss(styleType, 1)
                ' Posts as ColumnName_Oper. The filter's current operator is preselected, so
                ' the choice survives a round trip.
                strOutput = strOutput + OperatorHtml(objFilter.ColumnName + NAMETAG_Oper, objFilter.Operator) + "</td>"
                ' Lookup columns get two drop-down lists and other columns get two text boxes.
                ' RaisePostBackEvent repeats this same test to decide how to read the posted
                ' values, so the two must agree.
                If mobjLayout.Columns.ItemByDbFieldName(objFilter.ColumnName).FieldControlCategory = FieldControlCategoryEnum.ValueList Then
                    strHtmlValueList = ValueListHtml(objFilter.ColumnName, objFilter.Value1)
                    ' ValueListHtml names the list ColumnName followed by Value%%. This
                    ' Replace turns PriceValue%% into Price_Value1, and the one below into
                    ' Price_Value2, matching the names RaisePostBackEvent reads.
                    strOutput = strOutput + GetTDTagWithCss(styleType, 2) + strHtmlValueList.Replace("Value%%", NAMETAG_Value1) + "</td>"

                    strHtmlValueList = ValueListHtml(objFilter.ColumnName, objFilter.Value2)
                    strOutput = strOutput + GetTDTagWithCss(styleType, 3) + strHtmlValueList.Replace("Value%%", NAMETAG_Value2) + "</td>"
                Else
                    'value control
                    If Not objFilter.Value1 Is Nothing Then
                        ' The stored value is HTML-encoded so that quotes or angle brackets in
                        ' user input do not break the attribute. A filter value of Nothing
                        ' gives an empty box in the branch below.
                        strOutput = strOutput + GetTDTagWithCss(styleType, 2) + "<input name=""" + objFilter.ColumnName + "_Value1"" value=""" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(objFilter.Value1)) & """ style=""WIDTH: 100%""/></td>"
                    Else
                        strOutput = strOutput + GetTDTagWithCss(styleType, 2) + "<input name=""" + objFilter.ColumnName + "_Value1"" style=""WIDTH: 100%""/></td>"
                    End If
                    If Not objFilter.Value2 Is Nothing Then
                        strOutput = strOutput + GetTDTagWithCss(styleType, 3) + "<input name=""" + objFilter.ColumnName + "_Value2"" value=""" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(objFilter.Value2)) & """ style=""WIDTH: 100%""/></td>"
                    Else
                        strOutput = strOutput + GetTDTagWithCss(styleType, 3) + "<input name=""" + objFilter.ColumnName + "_Value2"" style=""WIDTH: 100%""/></td>"
                    End If
                End If
                strOutput = strOutput + vbNewLine
            Next


            ' Both buttons post back to this control through the page's postback script. The
            ' argument search or reset becomes the eventArgument of RaisePostBackEvent.
            strOutput = strOutput + "<tr><td colspan=4>" + _
                "<input type=""button"" name=""btnPostback"" value=""" + _
                Strings.GetResourceString("SearchNow") + _
                """ OnClick=""jscript:" + Page.GetPostBackEventReference(Me, "search") + """>" + _
                "&nbsp;&nbsp;<input type=""button"" name=""btnReset"" value=""" + _
                Strings.GetResourceString("Reset") + _
                """ OnClick=""jscript:" + Page.GetPostBackEventReference(Me, "reset") + """>" + _
                "</td></tr>"

            strOutput = strOutput + "</table>"

            output.Write(strOutput)
        Catch Ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a drop-down list for a lookup column from the layout's lookup domain: column 0 of
    ''' each row is the stored value and column 1 is the displayed text. The name ends with the
    ''' placeholder Value%% for the caller to replace, and the first option is the none entry
    ''' that NO_SELECT matches.
    ''' </summary>
    Private Function ValueListHtml(ByVal strColName As String, ByVal value As Object) As String
        Dim dv As System.Data.DataView
        dv = mobjLayout.Columns.ItemByDbFieldName(strColName).FieldLookupDomain(Nothing, Nothing)
        Dim dr As DataRow
        Dim bSelected As Boolean
        Dim strHtml As String
        strHtml = "<SELECT Name=""" & strColName & "Value%%"" style=""WIDTH: 100%"">"
        strHtml = strHtml + "<Option Value=""-99999"">&lt;None&gt;</Option>"

        For Each dr In dv.Table.Rows
            If Not value Is Nothing Then
                Try
                    ' Both sides are compared as strings, so a key stored as the integer 5
                    ' matches a posted "5". If either side cannot be converted to a string,
                    ' such as a DBNull key, the row is simply not selected.
                    bSelected = CStr(dr(0)) = CStr(value)
                Catch
                    bSelected = False
                End Try
                If bSelected Then
                    strHtml = strHtml & "<Option Value=""" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(dr(0))) & """ Selected>" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(dr(1))) & "</Option>"
                Else
                    strHtml = strHtml & "<Option Value=""" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(dr(0))) & """>" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(dr(1))) & "</Option>"
                End If
            Else
                strHtml = strHtml & "<Option Value=""" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(dr(0))) & """>" & System.Web.HttpUtility.HtmlEncode(Convert.ToString(dr(1))) & "</Option>"
            End If
        Next

        strHtml = strHtml + "</SElECT>"
        Return (strHtml)
    End Function

    ''' <summary>
    ''' Returns the attribute that marks an option as chosen, or an empty string.
    ''' </summary>
    Private Function SelectedString(ByVal Value As Boolean) As String
        If Value Then
            Return " Selected"
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Each option's value is the operator's numeric enum value, which RaisePostBackEvent turns
    ''' back into a ConditionOperator with CType; the option that matches the passed operator is
    ''' preselected. The comparison symbols are fixed text, while the word operators come from
    ''' resources.
    ''' </summary>
    Private Function OperatorHtml(ByVal strName As String, ByVal [operator] As ConditionOperator) As String
        Dim strHtml As String
        strHtml = "<SELECT Name=""" & strName & """ style=""WIDTH: 100%"">"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.Between & SelectedString([operator] = ConditionOperator.Between) _
        & ">" + Strings.GetResourceString("OperatorBetweenAnd") + "</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.Equal & SelectedString([operator] = ConditionOperator.Equal) _
        & ">=</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.GreaterThan & SelectedString([operator] = ConditionOperator.GreaterThan) _
        & ">&gt;</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.GreaterEqualThan & SelectedString([operator] = ConditionOperator.GreaterEqualThan) _
        & ">&gt;=</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.LessThan & SelectedString([operator] = ConditionOperator.LessThan) _
        & ">&lt;</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.LessEqualThan & SelectedString([operator] = ConditionOperator.LessEqualThan) _
        & ">&lt;=</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.NotBetween & SelectedString([operator] = ConditionOperator.NotBetween) _
        & ">" + Strings.GetResourceString("OperatorNotBetweenAnd") + "</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.Like & SelectedString([operator] = ConditionOperator.Like) _
        & ">" + Strings.GetResourceString("OperatorLike") + "</Option>"
        strHtml = strHtml & "<Option Value=" & ConditionOperator.NotLike & SelectedString([operator] = ConditionOperator.NotLike) _
        & ">" + Strings.GetResourceString("OperatorNotLike") + "</Option>"
        strHtml = strHtml & "</SElECT>"
        Return (strHtml)
    End Function


    ''' <summary>
    ''' Ensures Filters holds filters that the renderer can use. An empty collection is filled
    ''' with one Equal filter per layout column, in layout order. A filled one has any
    ''' table-qualified column names cut back to the bare database name, because form field
    ''' names and ItemByDbFieldName lookups rely on it. Render and RaisePostBackEvent both call
    ''' this first.
    ''' </summary>
    Private Sub InitializeFilters()
        '''Initalize Filters
        If mobjFilters Is Nothing Then
            mobjFilters = New CXFilters()
        End If

        ' A collection assigned by the host with at least one filter is kept as it is, so only
        ' its columns are shown.
        If mobjFilters.Count = 0 Then
            Dim Col As CXField
            Dim objFilter As CXRangeFilter
            For Each Col In mobjLayout.Columns
                objFilter = New CXRangeFilter()
                objFilter.ColumnName = Col.dbName
                objFilter.Operator = ConditionOperator.Equal
                mobjFilters.Add(objFilter)
            Next
        Else
            'we want to remove table name from filters
            Dim objFilter As CXRangeFilter
            Dim strColName As String
            For Each objFilter In mobjFilters
                ' Only names flagged as table-qualified are rewritten, and the flag is
                ' cleared, so running this twice on the same filters leaves them unchanged.
                If objFilter.ColumnNameIncludeTableName Then
                    objFilter.ColumnNameIncludeTableName = False
                    strColName = objFilter.ColumnName
                    ' With a left mark of [ and a right mark of ], dbo.[Name] first loses
                    ' everything through the dot, then everything through the [, then the
                    ' first ], leaving Name. A name without a dot is kept whole at this step,
                    ' because IndexOf returns -1 and the substring then starts at 0.
                    strColName = strColName.Substring(strColName.IndexOf(".") + 1)
                    strColName = strColName.Substring(strColName.IndexOf(ConfigurationSettings.AppSettings("SQLleftMark")) + 1)
                    strColName = strColName.Remove(strColName.IndexOf(ConfigurationSettings.AppSettings("SQLRightMark")), ConfigurationSettings.AppSettings("SQLRightMark").Length)
                    objFilter.ColumnName = strColName
                End If
            Next
        End If
    End Sub

    '''VelreLor.Web.WebControls.CXSearchMethodBegin        
    '''	<method 
    '''		name="RaisePostBackEvent"
    '''		devdoc="Postback event handler"/>	 
    '''	<param  
    '''		type="String"
    '''		name="eventArgument"
    '''		devdoc="a string, 'search' if postback event is Search event. Otherwise, it is 'reset'."/>
    '''VelreLor.Web.WebControls.CXSearchMethodEnd

    'Search or Reset button is clicked
    Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
        ' The argument is compared without regard to case, and every value other than search
        ' is handled as a reset.
        If eventArgument.ToLower() = "search" Then
            'Go through all the filters , get the input value
            'the input Value will be delivered back in the 
            'Request.Form collection, so it is possible to get the values
            InitializeFilters()
            Dim objFilter As CXRangeFilter
            ' Each filter still carries the bare column name here, so the posted fields are
            ' found under the names Render gave them.
            For Each objFilter In CType(Me.Filters, CXFilters)
                ' The posted operator is the numeric string written by OperatorHtml.
                objFilter.Operator = CType(Me.Page.Request.Form(objFilter.ColumnName + NAMETAG_Oper), ConditionOperator)
                If mobjLayout.Columns.ItemByDbFieldName(objFilter.ColumnName).FieldControlCategory = VelreLor.UserInterface.Layout.FieldControlCategoryEnum.ValueList Then
                    ' Choosing none leaves the filter's existing value in place rather than
                    ' clearing it.
                    If Me.Page.Request.Form(objFilter.ColumnName + NAMETAG_Value1) <> NO_SELECT Then
                        objFilter.Value1 = Me.Page.Request.Form(objFilter.ColumnName + NAMETAG_Value1)
                    End If
                    If Me.Page.Request.Form(objFilter.ColumnName + NAMETAG_Value2) <> NO_SELECT Then
                        objFilter.Value2 = Me.Page.Request.Form(objFilter.ColumnName + NAMETAG_Value2)
                    End If
                Else
                    ' Text boxes are copied as posted, so an empty box gives an empty string
                    ' rather than Nothing.
                    objFilter.Value1 = Me.Page.Request.Form(objFilter.ColumnName + NAMETAG_Value1)
                    objFilter.Value2 = Me.Page.Request.Form(objFilter.ColumnName + NAMETAG_Value2)
                End If
                ' After the form is read, each name is swapped for the table-qualified name
                ' and flagged, which is the form FiltersChanged handlers receive.
                ' InitializeFilters undoes this before the next render.
                objFilter.ColumnName = mobjLayout.Columns.ItemByDbFieldName(objFilter.ColumnName).DBNameIncludeTableName
                objFilter.ColumnNameIncludeTableName = CBool(True)
            Next
            Searching = False
            'Raise an event
            RaiseEvent FiltersChanged(CType(Filters, CXFilters))
        Else
            'reset is clicked
            Filters = New CXFilters()
            ' Reset replaces the filters with an empty collection, so handlers receive no
            ' filters and the next Render builds a fresh Equal filter with no values for every
            ' column.
            Searching = True
            RaiseEvent FiltersChanged(CType(Filters, CXFilters))
        End If
    End Sub


    ''' <summary>
    ''' The page itself is tried first as the ICXWebBase host, and if that cast fails the
    ''' control's parents are searched upward. The layout is then taken from the host proxy's
    ''' layout set, keyed by the name of the host's object type, so it is in place before
    ''' postback handling and Render.
    ''' </summary>
    Protected Overrides Sub OnInit(ByVal e As System.EventArgs)
        MyBase.OnInit(e)
        Dim web As ICXWebBase
        Try
            web = CType(Me.Page, ICXWebBase)
        Catch
            web = FindICXWebBaseParent(Me)
        End Try
        mobjLayout = web.Proxy.GetLayout().CXObjectLays.Item(web.ObjectType.Name)
    End Sub

    ''' <summary>
    ''' Walks up the parent chain one control at a time. It returns the first parent that casts
    ''' to ICXWebBase, or Nothing once a control has no parent; a failed cast is caught and the
    ''' search recurses from that parent.
    ''' </summary>
    Private Function FindICXWebBaseParent(ByVal ctl As Control) As ICXWebBase
        Dim Page1 As Control = ctl.Parent
        Try
            If Page1 Is Nothing Then
                Return Nothing
            End If
            Dim web As ICXWebBase = CType(Page1, ICXWebBase)

            Return web

        Catch
            Return FindICXWebBaseParent(Page1)
        End Try
    End Function

#Region " Reviewed,State Management "
    Protected Overrides Function SaveViewState() As Object
        ' Five slots: base state, then header, row and even-row styles, then column widths.
        ' LoadViewState expects exactly this length and order.
        Dim state(4) As Object

        state(0) = MyBase.SaveViewState()
        If Not _HeaderStyle Is Nothing Then
            state(1) = CType(_HeaderStyle, IStateManager).SaveViewState()
        Else
            state(1) = Nothing
        End If
        If Not _RowStyle Is Nothing Then
            state(2) = CType(_RowStyle, IStateManager).SaveViewState()
        Else
            state(2) = Nothing
        End If
        If Not _EvenRowStyle Is Nothing Then
            state(3) = CType(_EvenRowStyle, IStateManager).SaveViewState()
        Else
            state(3) = Nothing
        End If
        If Not _ColumnWidth Is Nothing Then
            state(4) = CType(_ColumnWidth, IStateManager).SaveViewState()
        Else
            state(4) = Nothing
        End If
        ' Returns the array as soon as any slot holds state, with Interlocked.Increment
        ' advancing i on each pass. When all five slots are Nothing, Nothing is returned, so
        ' the control adds nothing to the page's view state.
        Dim i As Integer = 0
        While i < 5
            If Not state(i) Is Nothing Then
                Return state
            End If
            Math.Min(Threading.Interlocked.Increment(i), i - 1)
        End While
        Return Nothing
    End Function

    ''' <summary>
    ''' Starts tracking on whichever style and width objects already exist; objects created
    ''' later start tracking in their property getters.
    ''' </summary>
    Protected Overrides Sub TrackViewState()
        MyBase.TrackViewState()

        If Not (_HeaderStyle Is Nothing) Then
            CType(_HeaderStyle, IStateManager).TrackViewState()
        End If
        If Not (_RowStyle Is Nothing) Then
            CType(_RowStyle, IStateManager).TrackViewState()
        End If
        If Not (_EvenRowStyle Is Nothing) Then
            CType(_EvenRowStyle, IStateManager).TrackViewState()
        End If
        If Not (_ColumnWidth Is Nothing) Then
            CType(_ColumnWidth, IStateManager).TrackViewState()
        End If

    End Sub

    Protected Overrides Sub LoadViewState(ByVal savedState As Object)
        Dim state As Object = Nothing
        Dim inputValue() As Object = Nothing

        If savedState Is Nothing Then
            state = Nothing
        Else
            inputValue = CType(savedState, Object())
            ' Any other length means the state was not produced by SaveViewState above.
            If inputValue.Length <> 5 Then
                Throw New ArgumentException("Invalid view state")
            End If
            state = inputValue(0)
        End If

        ' Base state is restored even when savedState is Nothing, which is the case when
        ' SaveViewState found nothing to store.
        MyBase.LoadViewState(state)
        If inputValue Is Nothing Then
            Exit Sub
        End If

        If Not inputValue(1) Is Nothing Then
            ' Going through the property creates the style if needed before its saved changes
            ' are loaded.
            CType(HeaderStyle, IStateManager).LoadViewState(inputValue(1))
        End If
        If Not inputValue(2) Is Nothing Then
            CType(RowStyle, IStateManager).LoadViewState(inputValue(2))
        End If
        If Not inputValue(3) Is Nothing Then
            CType(EvenRowStyle, IStateManager).LoadViewState(inputValue(3))
        End If
        If Not inputValue(4) Is Nothing Then
            CType(ColumnWidth, IStateManager).LoadViewState(inputValue(4))
        End If
    End Sub
#End Region


End Class
