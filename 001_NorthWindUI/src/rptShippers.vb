''' <summary>
''' Lays out the shipper listing as XtraReport bands, all built in InitializeComponent. The report
''' header holds the title between double rules, and the page header holds white bold captions on a
''' dark gray band. The detail band holds three underlined labels. Each caption shares its left edge
''' and width with its detail column (9/53, 69/267, 343/133), so the columns line up.
''' </summary>
Public Class rptShippers
    Inherits XtraReportDerived

    ''' <summary>
    ''' Runs the parameterless constructor first, so the bands exist before the report is added to
    ''' Container; a Nothing Container throws at Add.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' MyClass.New calls this class's own parameterless constructor, so InitializeComponent has
        ' built every band before Container.Add runs.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)

    End Sub

    ''' <summary>
    ''' All layout, styles and bands come from InitializeComponent. Nothing else in this class sets
    ''' any control values afterward.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Report overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is never assigned in this class, so the Nothing check is what keeps this from
        ' throwing.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs whether or not disposing is True, so base cleanup happens on both
        ' paths.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The rules at y 41 and 45 form a double underline beneath the 38-high title that starts at y
    ''' 3.
    ''' </summary>
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' The 2-wide rule at y 0 sits above the title. The last rule ends at y 47, which leaves 6
    ''' units of the 53-high band empty.
    ''' </summary>
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Captions span y 3 to 22 inside the 27-high band. UseBackColor False keeps the Normal style's
    ''' Window color from replacing the 105,105,105 gray.
    ''' </summary>
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Each caption turns off the inherited font and fore color, so its bold white text shows
    ''' against the gray.
    ''' </summary>
    Private WithEvents XrlblShipperID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCompanyName As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The Phone column ends at x 476 (343 + 133), which is the right edge of the table.
    ''' </summary>
    Private WithEvents XrlblPhone As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Each 19-high detail label has a 1-wide line at y 19 directly beneath it, inside the 24-high
    ''' band.
    ''' </summary>
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' The ID column is right-aligned while the other two are left-aligned. Its underline is 54
    ''' wide, so it ends at x 63, still short of the next column at 69.
    ''' </summary>
    Private WithEvents XrtxtShipperID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipperID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCompanyName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPhone As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Reads "Page N of M" left to right: x 0, 42, 78 and 96, with the print date at 243.
    ''' </summary>
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    ''' <summary>
    ''' The date label spans x 243 to 477, under the 483-wide rule at y 0.
    ''' </summary>
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The number labels start empty and are centered in their 36- and 30-wide slots.
    ''' </summary>
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Has no controls and zero height, so it prints nothing.
    ''' </summary>
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  
    'Do not modify it using the Code Editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim StyleRecord As DevExpress.XtraReports.UI.XRControlStyle
        Dim StyleRecord1 As DevExpress.XtraReports.UI.XRControlStyle
        Dim StyleRecord2 As DevExpress.XtraReports.UI.XRControlStyle
        Dim StyleRecord3 As DevExpress.XtraReports.UI.XRControlStyle
        StyleRecord = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        StyleRecord1 = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        StyleRecord2 = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        StyleRecord3 = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrlblShipperID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblPhone = New DevExpress.XtraReports.UI.XRLabel
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrtxtShipperID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinShipperID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCompanyName = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtPhone = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinPhone = New DevExpress.XtraReports.UI.XRLine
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
        Me.XrReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLinReportHeader1, Me.XrlblReportHeader, Me.XrLinReportHeader2, Me.XrLinReportHeader3})
        Me.XrReportHeader.Height = CType("53", Integer)
        Me.XrReportHeader.Name = "XrReportHeader"
        '
        'XrLinReportHeader1
        '
        Me.XrLinReportHeader1.Location = New System.Drawing.Point(3, 0)
        Me.XrLinReportHeader1.Size = New System.Drawing.Size(400, 2)
        Me.XrLinReportHeader1.Name = "XrLinReportHeader1"
        Me.XrLinReportHeader1.LineWidth = 2
        '
        'XrlblReportHeader
        '
        Me.XrlblReportHeader.Location = New System.Drawing.Point(3, 3)
        Me.XrlblReportHeader.Name = "XrlblReportHeader"
        Me.XrlblReportHeader.Size = New System.Drawing.Size(400, 38)
        Me.XrlblReportHeader.Text = "Shippers"
        Me.XrlblReportHeader.Tag = "ID_cap_Shippers"
        Me.XrlblReportHeader.StyleName = "Heading1"
        '
        'XrLinReportHeader2
        '
        Me.XrLinReportHeader2.Location = New System.Drawing.Point(3, 41)
        Me.XrLinReportHeader2.Size = New System.Drawing.Size(400, 2)
        Me.XrLinReportHeader2.Name = "XrLinReportHeader2"
        Me.XrLinReportHeader2.LineWidth = 2
        '
        'XrLinReportHeader3
        '
        Me.XrLinReportHeader3.Location = New System.Drawing.Point(3, 45)
        Me.XrLinReportHeader3.Size = New System.Drawing.Size(400, 2)
        Me.XrLinReportHeader3.Name = "XrLinReportHeader3"
        Me.XrLinReportHeader3.LineWidth = 2
        '
        'XrPageHeader
        '
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblShipperID, Me.XrlblCompanyName, Me.XrlblPhone})
        Me.XrPageHeader.Height = CType("27", Integer)
        Me.XrPageHeader.Name = "XrPageHeader"
        Me.XrPageHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrPageHeader.ParentStyleUsing.UseBackColor = False
        '
        'XrlblShipperID
        '
        Me.XrlblShipperID.Location = New System.Drawing.Point(9, 3)
        Me.XrlblShipperID.Name = "XrlblShipperID"
        Me.XrlblShipperID.Size = New System.Drawing.Size(53, 19)
        Me.XrlblShipperID.Text = "#"
        Me.XrlblShipperID.Tag = "ID_cap_Shipper_ShipperID"
        Me.XrlblShipperID.ParentStyleUsing.UseFont = False
        Me.XrlblShipperID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblShipperID.ParentStyleUsing.UseForeColor = False
        Me.XrlblShipperID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblShipperID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblCompanyName
        '
        Me.XrlblCompanyName.Location = New System.Drawing.Point(69, 3)
        Me.XrlblCompanyName.Name = "XrlblCompanyName"
        Me.XrlblCompanyName.Size = New System.Drawing.Size(267, 19)
        Me.XrlblCompanyName.Text = "Company Name"
        Me.XrlblCompanyName.Tag = "ID_cap_Shipper_CompanyName"
        Me.XrlblCompanyName.ParentStyleUsing.UseFont = False
        Me.XrlblCompanyName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblCompanyName.ParentStyleUsing.UseForeColor = False
        Me.XrlblCompanyName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblPhone
        '
        Me.XrlblPhone.Location = New System.Drawing.Point(343, 3)
        Me.XrlblPhone.Name = "XrlblPhone"
        Me.XrlblPhone.Size = New System.Drawing.Size(133, 19)
        Me.XrlblPhone.Text = "Phone"
        Me.XrlblPhone.Tag = "ID_cap_Shipper_Phone"
        Me.XrlblPhone.ParentStyleUsing.UseFont = False
        Me.XrlblPhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblPhone.ParentStyleUsing.UseForeColor = False
        Me.XrlblPhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblPhone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtShipperID, Me.XrlinShipperID, Me.XrtxtCompanyName, Me.XrlinCompanyName, Me.XrtxtPhone, Me.XrlinPhone})
        Me.XrDetail.Height = CType("24", Integer)
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtShipperID
        '
        Me.XrtxtShipperID.Location = New System.Drawing.Point(9, 0)
        Me.XrtxtShipperID.Name = "XrtxtShipperID"
        Me.XrtxtShipperID.Size = New System.Drawing.Size(53, 19)
        Me.XrtxtShipperID.Text = ""
        Me.XrtxtShipperID.Tag = "_ShipperID"
        Me.XrtxtShipperID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinShipperID
        '
        Me.XrlinShipperID.Location = New System.Drawing.Point(9, 19)
        Me.XrlinShipperID.Size = New System.Drawing.Size(54, 1)
        Me.XrlinShipperID.Name = "XrlinShipperID"
        Me.XrlinShipperID.LineWidth = 1
        '
        'XrtxtCompanyName
        '
        Me.XrtxtCompanyName.Location = New System.Drawing.Point(69, 0)
        Me.XrtxtCompanyName.Name = "XrtxtCompanyName"
        Me.XrtxtCompanyName.Size = New System.Drawing.Size(267, 19)
        Me.XrtxtCompanyName.Text = ""
        Me.XrtxtCompanyName.Tag = "_CompanyName"
        Me.XrtxtCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinCompanyName
        '
        Me.XrlinCompanyName.Location = New System.Drawing.Point(69, 19)
        Me.XrlinCompanyName.Size = New System.Drawing.Size(267, 1)
        Me.XrlinCompanyName.Name = "XrlinCompanyName"
        Me.XrlinCompanyName.LineWidth = 1
        '
        'XrtxtPhone
        '
        Me.XrtxtPhone.Location = New System.Drawing.Point(343, 0)
        Me.XrtxtPhone.Name = "XrtxtPhone"
        Me.XrtxtPhone.Size = New System.Drawing.Size(133, 19)
        Me.XrtxtPhone.Text = ""
        Me.XrtxtPhone.Tag = "_Phone"
        Me.XrtxtPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinPhone
        '
        Me.XrlinPhone.Location = New System.Drawing.Point(343, 19)
        Me.XrlinPhone.Size = New System.Drawing.Size(133, 1)
        Me.XrlinPhone.Name = "XrlinPhone"
        Me.XrlinPhone.LineWidth = 1
        '
        'XrPageFooter
        '
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
        Me.XrPageFooter.Height = CType("24", Integer)
        Me.XrPageFooter.Name = "XrPageFooter"
        '
        'XrlblPrintDate_
        '
        Me.XrlblPrintDate_.Location = New System.Drawing.Point(243, 6)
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
        Me.XrLine4.Size = New System.Drawing.Size(483, 2)
        Me.XrLine4.Name = "XrLine4"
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
        Me.XrReportFooter.Height = CType("0", Integer)
        Me.XrReportFooter.Name = "XrReportFooter"
        '
        'rptShippers
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", StyleRecord)
        Me.StyleSheet.Add("Heading1", StyleRecord1)
        Me.StyleSheet.Add("Heading2", StyleRecord2)
        Me.StyleSheet.Add("Heading3", StyleRecord3)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
