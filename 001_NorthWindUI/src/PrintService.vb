Imports VelreLor.BusinessObject
Imports VelreLor.Windows.Forms
Imports DevExpress.XtraReports

Public Class PrintService
    Implements IPrintService
    Private mobjApp As IWindowsAppManager

    Public Sub New(ByVal objApp As IWindowsAppManager)
        MyBase.New()
        mobjApp = objApp
    End Sub


    ''' <summary>
    ''' The report class name is "rpt" plus a type name. For a list form this is the DataSource's
    ''' own type, for example rptCustomers for a data source of type Customers; otherwise it is the
    ''' collection's BusinessType. The class is created by name in this class's namespace, and
    ''' CreateInstance returns Nothing if no such type exists.
    ''' </summary>
    Public Sub PrintForm(ByVal oForm As CXWinFormBase, Optional ByVal obj As Object = Nothing) Implements IPrintService.PrintForm
        Dim strReport As String
        Dim objReport As XtraReportDerived

        If TypeOf (oForm) Is CXListForm Then
            strReport = "rpt" & oForm.DataSource.GetType.Name
        Else
            strReport = "rpt" & CType(oForm.DataSource, ICXBusinessCollectionBase).BusinessType.Name
        End If

        objReport = CType(Me.GetType.Assembly.CreateInstance(Me.GetType.Namespace & "." & strReport), XtraReportDerived)
        If objReport Is Nothing Then Exit Sub
        ' The data source must be set before InitReport and CreateDocument, which build the
        ' preview from it.
        objReport.DataSource = oForm.DataSource
        objReport.InitReport()
        objReport.CreateDocument()
        objReport.ShowPreview()
    End Sub

End Class
