Imports DevExpress.XtraReports.UI
Imports VelreLor.BusinessObject

''' <summary>
''' Base of every report (rpt&lt;Type&gt; for a record, rpt&lt;Collection&gt; for a list,
''' rpt&lt;Child&gt;_&lt;Parent&gt; for the child rows printed inside a parent's report). The
''' designers set no data bindings: InitReport reads the controls' Tags instead. A control tagged
''' "_&lt;Property&gt;" shows that property of each printed row; a control tagged with a string-table
''' key ("ID_cap_...") gets that caption; a sub-report control named Xrsr&lt;Child&gt; prints the
''' report rpt&lt;Child&gt;_&lt;Parent&gt; over each row's collection of &lt;Child&gt; objects. The page
''' footer's XrtxtPage_ and XrtxtPageCount_ get the page number and count, XrlblPrintDate_ the time
''' of printing.
''' PrintService sets DataSource before it calls InitReport.
''' </summary>
Public Class XtraReportDerived
    Inherits XtraReport

    Public Overridable Sub InitReport()
        For Each objBand As Band In Me.Bands
            For Each objControl As XRControl In objBand.Controls
                InitControl(objControl)
            Next
        Next
    End Sub

    Private Sub InitControl(ByVal objControl As XRControl)
        Dim strTag As String = CStr(objControl.Tag)
        Select Case objControl.Name
            Case "XrtxtPage_", "XrtxtPageCount_"
                ' The page footer's "Page n of m": filled in on each page.
                AddHandler objControl.PrintOnPage, AddressOf PrintPageNumber
                Return
            Case "XrlblPrintDate_"
                objControl.Text = objControl.Text & " " & Now.ToString("g")
                Return
        End Select
        If TypeOf objControl Is Subreport Then
            InitSubreport(CType(objControl, Subreport))
        ElseIf strTag Is Nothing OrElse strTag.Length < 2 Then
            Return
        ElseIf strTag.StartsWith("_") Then
            If objControl.DataBindings.Count = 0 Then
                If TypeOf objControl Is XRCheckBox Then
                    objControl.DataBindings.Add("Checked", Nothing, DataMember(strTag.Substring(1)))
                Else
                    objControl.DataBindings.Add("Text", Nothing, DataMember(strTag.Substring(1)))
                End If
            End If
        ElseIf strTag.StartsWith("ID_") Then
            objControl.Text = Caption(strTag, objControl.Text)
        End If
    End Sub

    Private Sub PrintPageNumber(ByVal sender As Object, ByVal e As PrintOnPageEventArgs)
        Dim objControl As XRControl = CType(sender, XRControl)
        If objControl.Name = "XrtxtPage_" Then
            objControl.Text = CStr(e.PageIndex + 1)
        Else
            objControl.Text = CStr(e.PageCount)
        End If
    End Sub

    ''' <summary>
    ''' The caption of a key: the business library's string table holds the field and object
    ''' captions, the program's own string table the rest; the designer's text (strDefault) when
    ''' neither has it, or the key itself when the designer left the control empty.
    ''' </summary>
    Private Function Caption(ByVal strKey As String, ByVal strDefault As String) As String
        If strDefault Is Nothing OrElse strDefault = String.Empty Then strDefault = strKey
        If MainForm Is Nothing Then Return strDefault
        Dim strText As String = MainForm.LoadResStringFromLib(strKey)
        If strText Is Nothing OrElse strText = strKey Then
            Dim strOwn As String = MainForm.LoadResString(strKey)
            If Not strOwn Is Nothing AndAlso strOwn <> String.Empty Then strText = strOwn
        End If
        If strText Is Nothing OrElse strText = strKey Then strText = strDefault
        Return strText
    End Function

    ''' <summary>
    ''' Xrsr&lt;Child&gt; in the report of &lt;Parent&gt; prints rpt&lt;Child&gt;_&lt;Parent&gt; over the
    ''' row's property that holds its &lt;Child&gt; collection.
    ''' </summary>
    Private Sub InitSubreport(ByVal objSub As Subreport)
        If Not objSub.Name.StartsWith("Xrsr") Then Return
        Dim strChild As String = objSub.Name.Substring(4)
        Dim objParentType As Type = ParentType()
        If objParentType Is Nothing Then Return
        Dim objReport As XtraReportDerived = TryCast(Me.GetType.Assembly.CreateInstance( _
            Me.GetType.Namespace & ".rpt" & strChild & "_" & objParentType.Name), XtraReportDerived)
        If objReport Is Nothing Then Return
        Dim strMember As String = ChildMember(objParentType, strChild)
        If strMember Is Nothing Then Return
        objReport.InitReport()
        objSub.ReportSource = objReport
        objSub.DataBindings.Add("DataSource", Nothing, strMember)
    End Sub

    ''' <summary>
    ''' The business type of the printed rows: the collection's BusinessType, or the type of a
    ''' single object.
    ''' </summary>
    Private Function ParentType() As Type
        If TypeOf Me.DataSource Is ICXBusinessCollectionBase Then
            Return CType(Me.DataSource, ICXBusinessCollectionBase).BusinessType
        ElseIf Not Me.DataSource Is Nothing AndAlso Not TypeOf Me.DataSource Is IEnumerable Then
            Return Me.DataSource.GetType
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The public property of objParentType whose collection holds strChild objects, e.g. Products
    ''' on Category for Product.
    ''' </summary>
    Private Function ChildMember(ByVal objParentType As Type, ByVal strChild As String) As String
        For Each p As System.Reflection.PropertyInfo In objParentType.GetProperties()
            If GetType(ICXBusinessCollectionBase).IsAssignableFrom(p.PropertyType) AndAlso _
               (p.PropertyType.Name = strChild & "s" OrElse p.PropertyType.Name = strChild & "es") Then
                Return p.Name
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The property a "_&lt;name&gt;" tag binds: the property of that name, or, where the printed
    ''' rows have none, the one whose CXDBField maps the database column of that name (Phone2 for
    ''' "Phone 2").
    ''' </summary>
    Private Function DataMember(ByVal strName As String) As String
        Dim objType As Type = ParentType()
        If objType Is Nothing OrElse Not ComponentModel.TypeDescriptor.GetProperties(objType).Find(strName, True) Is Nothing Then Return strName
        For Each p As System.Reflection.PropertyInfo In objType.GetProperties()
            Dim objField As CustomAttribute.CXDBFieldAttribute = CustomAttribute.CXDBFieldAttribute.GetDBFieldInfo(p)
            If Not objField Is Nothing AndAlso objField.DBFieldName = strName Then Return p.Name
        Next
        Return strName
    End Function

End Class
