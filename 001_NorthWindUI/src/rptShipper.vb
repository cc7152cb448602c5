' The layout is fixed when the object is built: either constructor ends in InitializeComponent,
' which assigns each WithEvents field once, hands the controls to bands and the bands to the
' report. Styles are looked up by name, so the title's StyleName "Heading1" relies on the
' StyleSheet entry of that name registered near the end of InitializeComponent.
#Region " Imports "

Imports DevExpress.XtraReports.UI

#End Region

''' <summary>
''' Builds a printable shipper layout entirely in code: a page header with a bold "Shipper" title
''' between rules, a detail band of three caption and value rows, and a page footer with page labels
''' and a print-date caption. Both constructors run InitializeComponent, which creates every
''' control, puts it in its band, adds the bands and registers four Arial styles, all between
''' BeginInit and EndInit. Value labels start empty and differ only by their Tag strings.
''' </summary>
Public Class rptShipper
    Inherits XtraReportDerived

#Region "Constructor"
    ''' <summary>
    ''' Chains to New() first so the layout already exists when the report joins the container; a
    ''' Nothing container throws at Add.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' Visual Basic requires a call to another constructor to be the first statement, so
        ' Container.Add can only follow it.
        Me.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
 
    End Sub

    ''' <summary>
    ''' On this path MyBase.New prepares the base report, then InitializeComponent builds the bands
    ''' and styles on it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Required by the Windows Form Designer
        InitializeComponent()

    End Sub


#End Region

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose, while the base disposal runs
        ' in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' The report header and footer bands are added with height 0 and no controls, so they take no
    ''' page space.
    ''' </summary>
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' The page header is 53 high: rules 2 thick at y 0, 41 and 45 frame the 38-high title placed
    ''' at y 3.
    ''' </summary>
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Detail rows start at y 3, 24 and 45, 21 apart, so the last underline at y 64 fits inside the
    ''' 71-high band.
    ''' </summary>
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Each caption sits at x 3 and its value at x 167, both 19 high, so a value at y 3 gets its
    ''' underline at y 22, just below it.
    ''' </summary>
    Private WithEvents XrlblCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCompanyName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPhone As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPhone As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The ShipperID row shows "#" as its caption and right-aligns its value, while the other two
    ''' values align left.
    ''' </summary>
    Private WithEvents XrlblShipperID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipperID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipperID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak
    ''' <summary>
    ''' The footer is 24 high; its top rule spans x 0 to 667, where the print-date caption begins
    ''' and runs to 901.
    ''' </summary>
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Footer pieces abut left to right: Page label 0–42, page number 42–78, "of" 78–96, page count
    ''' 96–126.
    ''' </summary>
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim XrControlStyle1 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle2 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle3 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle4 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrlblCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCompanyName = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblPhone = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinPhone = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtPhone = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblShipperID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinShipperID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtShipperID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrPageBreak1 = New DevExpress.XtraReports.UI.XRPageBreak
        Me.XrPageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.XrlblPrintDate_ = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLine4 = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtPage_ = New DevExpress.XtraReports.UI.XRLabel
        Me.XrtxtPageCount_ = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblOf_ = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblPage_ = New DevExpress.XtraReports.UI.XRLabel
        Me.XrReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand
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
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLinReportHeader1, Me.XrlblReportHeader, Me.XrLinReportHeader2, Me.XrLinReportHeader3})
        Me.XrPageHeader.Height = 53
        Me.XrPageHeader.Name = "XrPageHeader"
        '
        'XrLinReportHeader1
        '
        Me.XrLinReportHeader1.Location = New System.Drawing.Point(3, 0)
        Me.XrLinReportHeader1.Name = "XrLinReportHeader1"
        Me.XrLinReportHeader1.Size = New System.Drawing.Size(400, 2)
        Me.XrLinReportHeader1.LineWidth = 2
        '
        'XrlblReportHeader
        '
        Me.XrlblReportHeader.Location = New System.Drawing.Point(3, 3)
        Me.XrlblReportHeader.Name = "XrlblReportHeader"
        Me.XrlblReportHeader.Size = New System.Drawing.Size(400, 38)
        Me.XrlblReportHeader.Text = "Shipper"
        Me.XrlblReportHeader.Tag = "ID_cap_Shipper"
        Me.XrlblReportHeader.StyleName = "Heading1"
        '
        'XrLinReportHeader2
        '
        Me.XrLinReportHeader2.Location = New System.Drawing.Point(3, 41)
        Me.XrLinReportHeader2.Name = "XrLinReportHeader2"
        Me.XrLinReportHeader2.Size = New System.Drawing.Size(400, 2)
        Me.XrLinReportHeader2.LineWidth = 2
        '
        'XrLinReportHeader3
        '
        Me.XrLinReportHeader3.Location = New System.Drawing.Point(3, 45)
        Me.XrLinReportHeader3.Name = "XrLinReportHeader3"
        Me.XrLinReportHeader3.Size = New System.Drawing.Size(400, 2)
        Me.XrLinReportHeader3.LineWidth = 2
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblCompanyName, Me.XrlinCompanyName, Me.XrtxtCompanyName, Me.XrlblPhone, Me.XrlinPhone, Me.XrtxtPhone, Me.XrlblShipperID, Me.XrlinShipperID, Me.XrtxtShipperID, Me.XrPageBreak1})
        Me.XrDetail.Height = 71
        Me.XrDetail.Name = "XrDetail"
        '
        'XrlblCompanyName
        '
        Me.XrlblCompanyName.Location = New System.Drawing.Point(3, 3)
        Me.XrlblCompanyName.Name = "XrlblCompanyName"
        Me.XrlblCompanyName.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCompanyName.Text = "Company Name"
        Me.XrlblCompanyName.Tag = "ID_cap_Shipper_CompanyName"
        Me.XrlblCompanyName.ParentStyleUsing.UseFont = False
        Me.XrlblCompanyName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinCompanyName
        '
        Me.XrlinCompanyName.Location = New System.Drawing.Point(167, 22)
        Me.XrlinCompanyName.Name = "XrlinCompanyName"
        Me.XrlinCompanyName.Size = New System.Drawing.Size(160, 1)
        Me.XrlinCompanyName.LineWidth = 1
        '
        'XrtxtCompanyName
        '
        Me.XrtxtCompanyName.Location = New System.Drawing.Point(167, 3)
        Me.XrtxtCompanyName.Name = "XrtxtCompanyName"
        Me.XrtxtCompanyName.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCompanyName.Text = ""
        Me.XrtxtCompanyName.Tag = "_CompanyName"
        Me.XrtxtCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblPhone
        '
        Me.XrlblPhone.Location = New System.Drawing.Point(3, 24)
        Me.XrlblPhone.Name = "XrlblPhone"
        Me.XrlblPhone.Size = New System.Drawing.Size(160, 19)
        Me.XrlblPhone.Text = "Phone"
        Me.XrlblPhone.Tag = "ID_cap_Shipper_Phone"
        Me.XrlblPhone.ParentStyleUsing.UseFont = False
        Me.XrlblPhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinPhone
        '
        Me.XrlinPhone.Location = New System.Drawing.Point(167, 43)
        Me.XrlinPhone.Name = "XrlinPhone"
        Me.XrlinPhone.Size = New System.Drawing.Size(160, 1)
        Me.XrlinPhone.LineWidth = 1
        '
        'XrtxtPhone
        '
        Me.XrtxtPhone.Location = New System.Drawing.Point(167, 24)
        Me.XrtxtPhone.Name = "XrtxtPhone"
        Me.XrtxtPhone.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtPhone.Text = ""
        Me.XrtxtPhone.Tag = "_Phone"
        Me.XrtxtPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblShipperID
        '
        Me.XrlblShipperID.Location = New System.Drawing.Point(3, 45)
        Me.XrlblShipperID.Name = "XrlblShipperID"
        Me.XrlblShipperID.Size = New System.Drawing.Size(160, 19)
        Me.XrlblShipperID.Text = "#"
        Me.XrlblShipperID.Tag = "ID_cap_Shipper_ShipperID"
        Me.XrlblShipperID.ParentStyleUsing.UseFont = False
        Me.XrlblShipperID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinShipperID
        '
        Me.XrlinShipperID.Location = New System.Drawing.Point(167, 64)
        Me.XrlinShipperID.Name = "XrlinShipperID"
        Me.XrlinShipperID.Size = New System.Drawing.Size(160, 1)
        Me.XrlinShipperID.LineWidth = 1
        '
        'XrtxtShipperID
        '
        Me.XrtxtShipperID.Location = New System.Drawing.Point(167, 45)
        Me.XrtxtShipperID.Name = "XrtxtShipperID"
        Me.XrtxtShipperID.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtShipperID.Text = ""
        Me.XrtxtShipperID.Tag = "_ShipperID"
        Me.XrtxtShipperID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrPageBreak1
        '
        Me.XrPageBreak1.Location = New System.Drawing.Point(9, 93)
        Me.XrPageBreak1.Name = "XrPageBreak1"
        '
        'XrPageFooter
        '
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
        Me.XrPageFooter.Height = 24
        Me.XrPageFooter.Name = "XrPageFooter"
        '
        'XrlblPrintDate_
        '
        Me.XrlblPrintDate_.Location = New System.Drawing.Point(667, 6)
        Me.XrlblPrintDate_.Name = "XrlblPrintDate_"
        Me.XrlblPrintDate_.Size = New System.Drawing.Size(234, 18)
        Me.XrlblPrintDate_.Text = "Printed On:"
        Me.XrlblPrintDate_.Tag = ""
        Me.XrlblPrintDate_.ParentStyleUsing.UseFont = False
        Me.XrlblPrintDate_.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        '
        'XrLine4
        '
        Me.XrLine4.Location = New System.Drawing.Point(0, 0)
        Me.XrLine4.Name = "XrLine4"
        Me.XrLine4.Size = New System.Drawing.Size(667, 2)
        Me.XrLine4.LineWidth = 2
        '
        'XrtxtPage_
        '
        Me.XrtxtPage_.Location = New System.Drawing.Point(42, 6)
        Me.XrtxtPage_.Name = "XrtxtPage_"
        Me.XrtxtPage_.Size = New System.Drawing.Size(36, 18)
        Me.XrtxtPage_.Text = ""
        Me.XrtxtPage_.Tag = "_"
        Me.XrtxtPage_.ParentStyleUsing.UseFont = False
        Me.XrtxtPage_.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.XrtxtPage_.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrtxtPageCount_
        '
        Me.XrtxtPageCount_.Location = New System.Drawing.Point(96, 6)
        Me.XrtxtPageCount_.Name = "XrtxtPageCount_"
        Me.XrtxtPageCount_.Size = New System.Drawing.Size(30, 18)
        Me.XrtxtPageCount_.Text = ""
        Me.XrtxtPageCount_.Tag = "_"
        Me.XrtxtPageCount_.ParentStyleUsing.UseFont = False
        Me.XrtxtPageCount_.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.XrtxtPageCount_.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblOf_
        '
        Me.XrlblOf_.Location = New System.Drawing.Point(78, 6)
        Me.XrlblOf_.Name = "XrlblOf_"
        Me.XrlblOf_.Size = New System.Drawing.Size(18, 18)
        Me.XrlblOf_.Text = "of"
        Me.XrlblOf_.Tag = ""
        Me.XrlblOf_.ParentStyleUsing.UseFont = False
        Me.XrlblOf_.Font = New System.Drawing.Font("Arial", 8.5!)
        '
        'XrlblPage_
        '
        Me.XrlblPage_.Location = New System.Drawing.Point(0, 6)
        Me.XrlblPage_.Name = "XrlblPage_"
        Me.XrlblPage_.Size = New System.Drawing.Size(42, 18)
        Me.XrlblPage_.Text = "Page"
        Me.XrlblPage_.Tag = ""
        Me.XrlblPage_.ParentStyleUsing.UseFont = False
        Me.XrlblPage_.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.XrlblPage_.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrReportFooter
        '
        Me.XrReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrReportFooter.Height = 0
        Me.XrReportFooter.Name = "XrReportFooter"
        '
        'rptShipper
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", XrControlStyle1)
        Me.StyleSheet.Add("Heading1", XrControlStyle2)
        Me.StyleSheet.Add("Heading2", XrControlStyle3)
        Me.StyleSheet.Add("Heading3", XrControlStyle4)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
