Imports VelreLor.Windows.Framework
Imports VelreLorReports.Windows.Framework
''' <summary>
''' Report with seven bands. Only the shaded group header, the detail band and the 18-high empty
''' group footer take space, because the other bands have height zero and hold no controls.
''' </summary>
Public Class rptOrderDetailSN_OrderDetail
    Inherits XtraReportDerived

#Region " Designer generated code "

    ''' <summary>
    ''' Chains to the parameterless constructor so the bands exist before the report joins the
    ''' container, which can then dispose it with the form.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Report overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' InitializeComponent never assigns components, so this check keeps Dispose from throwing
        ' on Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Private WithEvents XrghOrderDetailSN As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents XrlblSerialNumber As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Same 67 width and left edge as the caption, so values sit under it.
    ''' </summary>
    Private WithEvents XrtxtSerialNumber As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Starts at y 19, right below the 19-high value label, leaving 4 units of the 24-high detail
    ''' band before the next row.
    ''' </summary>
    Private WithEvents XrlinSerialNumber As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrgfOrderDetailSN As DevExpress.XtraReports.UI.GroupFooterBand
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Designer
    ' It can be modified using the Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim Normal As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim Heading1 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim Heading2 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim Heading3 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrghOrderDetailSN = New DevExpress.XtraReports.UI.GroupHeaderBand()
        Me.XrlblSerialNumber = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrtxtSerialNumber = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinSerialNumber = New DevExpress.XtraReports.UI.XRLine()
        Me.XrgfOrderDetailSN = New DevExpress.XtraReports.UI.GroupFooterBand()
        Me.XrPageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.XrReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'XrReportHeader
        '
        Me.XrReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrReportHeader.Height = 0
        Me.XrReportHeader.Name = "XrReportHeader"
        '
        'XrPageHeader
        '
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrPageHeader.Height = 0
        Me.XrPageHeader.Name = "XrPageHeader"
        '
        'XrghOrderDetailSN
        '
        Me.XrghOrderDetailSN.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblSerialNumber})
        Me.XrghOrderDetailSN.Height = 26
        Me.XrghOrderDetailSN.Name = "XrghOrderDetailSN"
        Me.XrghOrderDetailSN.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrghOrderDetailSN.ParentStyleUsing.UseBackColor = False
        '
        'XrlblSerialNumber
        '
        Me.XrlblSerialNumber.Location = New System.Drawing.Point(0, 5)
        Me.XrlblSerialNumber.Name = "XrlblSerialNumber"
        Me.XrlblSerialNumber.Size = New System.Drawing.Size(67, 19)
        Me.XrlblSerialNumber.Text = "SerialNumber"
        Me.XrlblSerialNumber.Tag = "ID_cap_OrderDetailSN_SerialNumber"
        Me.XrlblSerialNumber.ParentStyleUsing.UseFont = False
        Me.XrlblSerialNumber.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblSerialNumber.ParentStyleUsing.UseForeColor = False
        Me.XrlblSerialNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblSerialNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtSerialNumber, Me.XrlinSerialNumber})
        Me.XrDetail.Height = 24
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtSerialNumber
        '
        Me.XrtxtSerialNumber.Location = New System.Drawing.Point(0, 0)
        Me.XrtxtSerialNumber.Name = "XrtxtSerialNumber"
        Me.XrtxtSerialNumber.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtSerialNumber.Text = "    "
        Me.XrtxtSerialNumber.Tag = "_SerialNumber"
        Me.XrtxtSerialNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinSerialNumber
        '
        Me.XrlinSerialNumber.Location = New System.Drawing.Point(0, 19)
        Me.XrlinSerialNumber.Size = New System.Drawing.Size(67, 1)
        Me.XrlinSerialNumber.Name = "XrlinSerialNumber"
        Me.XrlinSerialNumber.LineWidth = 1
        '
        'XrgfOrderDetailSN
        '
        Me.XrgfOrderDetailSN.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrgfOrderDetailSN.Height = 18
        Me.XrgfOrderDetailSN.Name = "XrgfOrderDetailSN"
        '
        'XrPageFooter
        '
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrPageFooter.Height = 0
        Me.XrPageFooter.Name = "XrPageFooter"
        '
        'XrReportFooter
        '
        Me.XrReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrReportFooter.Height = 0
        Me.XrReportFooter.Name = "XrReportFooter"
        '
        'rptOrderDetailSN_OrderDetail
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrghOrderDetailSN, Me.XrDetail, Me.XrgfOrderDetailSN, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", Normal)
        Me.StyleSheet.Add("Heading1", Heading1)
        Me.StyleSheet.Add("Heading2", Heading2)
        Me.StyleSheet.Add("Heading3", Heading3)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
