' Defines a DevExpress report whose whole layout is built in code. InitializeComponent creates
' every band and control and sets their geometry, Tags, fonts and alignment between BeginInit and
' EndInit. It then adds the five bands in order and registers four named Arial styles: Normal at
' 9.75, Heading1 at 16 bold, Heading2 at 14 bold and Heading3 at 13 bold. The layout declares no
' data bindings, so the value and page-number labels stay empty unless other code fills them.
Imports DevExpress.XtraReports.UI

''' <summary>
''' Lays out a printable customer sheet in three visible bands. A page header carries a titled,
''' ruled banner, and a detail band repeats one block of fifteen caption, value and underline rows
''' for each record. A page footer shows page numbering and a print-date caption.
''' InitializeComponent creates and positions every control, and both constructors run it. Value
''' labels start with empty text and carry a Tag naming their field, while caption labels carry Tags
''' beginning with ID_cap_.
''' </summary>
Public Class rptCustomer
    Inherits XtraReportDerived

#Region " Component Designer generated code "  'Designer Code


    ''' <summary>
    ''' A Nothing container throws at Container.Add, after the layout has already been built.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' MyClass runs this class's own parameterless constructor, so the layout exists before the
        ' report is added to the container.
        MyClass.New()
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        ' The base constructor runs first, so anything XtraReportDerived sets up is in place
        ' before InitializeComponent adds bands and styles.
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose; when disposing is False, only
        ' the base cleanup runs.
        If disposing Then
            ' Nothing in this class assigns components, so unless other code sets it, it stays
            ' Nothing and this check skips the call.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths, after any owned components have been released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Zero height with no controls, so it takes no space before the first page header.
    ''' </summary>
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' 53 high: a 2-pixel rule at y 0, the 38-high Heading1 "Customer" title at y 3, then rules at
    ''' y 41 and 45, all 400 wide from x 3.
    ''' </summary>
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Top rule of the banner; rules 2 and 3 sit 4 apart below the 38-high title, forming a double
    ''' rule.
    ''' </summary>
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' This is the only control here given a StyleName, so it takes Heading1's 16-point bold rather
    ''' than the Normal style.
    ''' </summary>
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' 327 high, printed once per record. Each row has a bold caption 160 wide at x 3 and a value
    ''' label 160 wide at x 167, with a 1-pixel underline under the value. For example, the Address
    ''' row starts at y 3 and is 19 high, so its underline sits at y 22. Rows step down by 21 or 22,
    ''' ending with Cell Phone 2 at y 301.
    ''' </summary>
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Caption Tags are ID_cap_Customer_ plus the field name without spaces, for example
    ''' ID_cap_Customer_Address.
    ''' </summary>
    Private WithEvents XrlblAddress As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' An underline's y is always its row's y plus 19, so moving a row means moving its underline
    ''' by the same amount: City at y 24 puts its line at y 43.
    ''' </summary>
    Private WithEvents XrlinAddress As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Value Tags are an underscore plus the field name; value labels keep the style font, unlike
    ''' the captions, which switch off the parent font.
    ''' </summary>
    Private WithEvents XrtxtAddress As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCity As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCompanyName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCompanyName As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Row tops run 3, 24, 45, 67, 88, 109, 131, stepping 21, 21, 22 in a cycle. Inserting a row
    ''' therefore means shifting every later caption, value and underline.
    ''' </summary>
    Private WithEvents XrlblContactName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinContactName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtContactName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblContactTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinContactTitle As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtContactTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCountry As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCountry As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The rows follow the order of the detail band's AddRange list, not the order of the field
    ''' list in a table.
    ''' </summary>
    Private WithEvents XrlblCustomerID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCustomerID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCustomerID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblFax As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinFax As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtFax As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPhone As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' This value and the postal code value are centred; the other values are left-aligned.
    ''' </summary>
    Private WithEvents XrtxtPhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPostalCode As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblRegion As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinRegion As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtRegion As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The last four rows keep the caption Tag scheme, but their value Tags contain spaces, as in
    ''' _Phone 2, while their captions do not, as in ID_cap_Customer_Phone2.
    ''' </summary>
    Private WithEvents XrlblPhone2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPhone2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPhone2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblFax2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinFax2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtFax2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCellPhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCellPhone As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCellPhone As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Last row: its top at y 301 plus 19 puts its underline at y 320, 7 above the band's 327
    ''' height.
    ''' </summary>
    Private WithEvents XrlblCellPhone2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCellPhone2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCellPhone2 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Sits at y 349, below every row of the detail band.
    ''' </summary>
    Private WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak
    ''' <summary>
    ''' 24 high: a 2-pixel rule 667 wide at the top, then "Page", page number, "of" and page count
    ''' at x 0, 42, 78 and 96, plus a bold "Printed On:" caption from x 667.
    ''' </summary>
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    ''' <summary>
    ''' Spans x 667 to 901, starting where the footer rule ends. Its Tag is empty, unlike the
    ''' ID_cap_ captions, and it sets 8.5-point bold over the style font.
    ''' </summary>
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Runs from x 0 to 667 at the top of the 24-high footer; the text row sits below it at y 6.
    ''' </summary>
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Empty text with Tag "_", in 8.5-point regular that overrides the style font.
    ''' </summary>
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' 30 wide at x 96, directly after the 18-wide "of" label at x 78. Like the page-number label,
    ''' it has empty text, a Tag of "_" and centred 8.5-point text.
    ''' </summary>
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Right-aligned within its 42 width, so "Page" ends against the page-number label that starts
    ''' at x 42.
    ''' </summary>
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Zero height with no controls, like the report header.
    ''' </summary>
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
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
        Me.XrlblAddress = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinAddress = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtAddress = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblCity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCity = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCompanyName = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblContactName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinContactName = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtContactName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblContactTitle = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinContactTitle = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtContactTitle = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblCountry = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCountry = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCountry = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblCustomerID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCustomerID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCustomerID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblFax = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinFax = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtFax = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblPhone = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinPhone = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtPhone = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblPostalCode = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinPostalCode = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtPostalCode = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblRegion = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinRegion = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtRegion = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblPhone2 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinPhone2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtPhone2 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblFax2 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinFax2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtFax2 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblCellPhone = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCellPhone = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCellPhone = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblCellPhone2 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCellPhone2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCellPhone2 = New DevExpress.XtraReports.UI.XRLabel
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
        'XrReportHeader
        Me.XrReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrReportHeader.Height = 0
        Me.XrReportHeader.Name = "XrReportHeader"
        'XrPageHeader
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLinReportHeader1, Me.XrlblReportHeader, Me.XrLinReportHeader2, Me.XrLinReportHeader3})
        Me.XrPageHeader.Height = 53
        Me.XrPageHeader.Name = "XrPageHeader"
        'XrLinReportHeader1
        Me.XrLinReportHeader1.Location = New System.Drawing.Point(3, 0)
        Me.XrLinReportHeader1.Name = "XrLinReportHeader1"
        Me.XrLinReportHeader1.LineWidth = 2
        Me.XrLinReportHeader1.Size = New System.Drawing.Size(400, 2)
        'XrlblReportHeader
        Me.XrlblReportHeader.Location = New System.Drawing.Point(3, 3)
        Me.XrlblReportHeader.Name = "XrlblReportHeader"
        Me.XrlblReportHeader.Size = New System.Drawing.Size(400, 38)
        Me.XrlblReportHeader.Text = "Customer"
        Me.XrlblReportHeader.Tag = "ID_cap_Customer"
        Me.XrlblReportHeader.StyleName = "Heading1"
        'XrLinReportHeader2
        Me.XrLinReportHeader2.Location = New System.Drawing.Point(3, 41)
        Me.XrLinReportHeader2.Name = "XrLinReportHeader2"
        Me.XrLinReportHeader2.LineWidth = 2
        Me.XrLinReportHeader2.Size = New System.Drawing.Size(400, 2)
        'XrLinReportHeader3
        Me.XrLinReportHeader3.Location = New System.Drawing.Point(3, 45)
        Me.XrLinReportHeader3.Name = "XrLinReportHeader3"
        Me.XrLinReportHeader3.LineWidth = 2
        Me.XrLinReportHeader3.Size = New System.Drawing.Size(400, 2)
        'XrDetail
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblAddress, Me.XrlinAddress, Me.XrtxtAddress, Me.XrlblCity, Me.XrlinCity, Me.XrtxtCity, Me.XrlblCompanyName, Me.XrlinCompanyName, Me.XrtxtCompanyName, Me.XrlblContactName, Me.XrlinContactName, Me.XrtxtContactName, Me.XrlblContactTitle, Me.XrlinContactTitle, Me.XrtxtContactTitle, Me.XrlblCountry, Me.XrlinCountry, Me.XrtxtCountry, Me.XrlblCustomerID, Me.XrlinCustomerID, Me.XrtxtCustomerID, Me.XrlblFax, Me.XrlinFax, Me.XrtxtFax, Me.XrlblPhone, Me.XrlinPhone, Me.XrtxtPhone, Me.XrlblPostalCode, Me.XrlinPostalCode, Me.XrtxtPostalCode, Me.XrlblRegion, Me.XrlinRegion, Me.XrtxtRegion, Me.XrlblPhone2, Me.XrlinPhone2, Me.XrtxtPhone2, Me.XrlblFax2, Me.XrlinFax2, Me.XrtxtFax2, Me.XrlblCellPhone, Me.XrlinCellPhone, Me.XrtxtCellPhone, Me.XrlblCellPhone2, Me.XrlinCellPhone2, Me.XrtxtCellPhone2, Me.XrPageBreak1})
        Me.XrDetail.Height = 327
        Me.XrDetail.Name = "XrDetail"
        'XrlblAddress
        Me.XrlblAddress.Location = New System.Drawing.Point(3, 3)
        Me.XrlblAddress.Name = "XrlblAddress"
        Me.XrlblAddress.Size = New System.Drawing.Size(160, 19)
        Me.XrlblAddress.Text = "Address"
        Me.XrlblAddress.Tag = "ID_cap_Customer_Address"
        Me.XrlblAddress.ParentStyleUsing.UseFont = False
        Me.XrlblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinAddress
        Me.XrlinAddress.Location = New System.Drawing.Point(167, 22)
        Me.XrlinAddress.Name = "XrlinAddress"
        Me.XrlinAddress.LineWidth = 1
        Me.XrlinAddress.Size = New System.Drawing.Size(160, 1)
        'XrtxtAddress
        Me.XrtxtAddress.Location = New System.Drawing.Point(167, 3)
        Me.XrtxtAddress.Name = "XrtxtAddress"
        Me.XrtxtAddress.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtAddress.Text = ""
        Me.XrtxtAddress.Tag = "_Address"
        Me.XrtxtAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblCity
        Me.XrlblCity.Location = New System.Drawing.Point(3, 24)
        Me.XrlblCity.Name = "XrlblCity"
        Me.XrlblCity.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCity.Text = "City"
        Me.XrlblCity.Tag = "ID_cap_Customer_City"
        Me.XrlblCity.ParentStyleUsing.UseFont = False
        Me.XrlblCity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinCity
        Me.XrlinCity.Location = New System.Drawing.Point(167, 43)
        Me.XrlinCity.Name = "XrlinCity"
        Me.XrlinCity.LineWidth = 1
        Me.XrlinCity.Size = New System.Drawing.Size(160, 1)
        'XrtxtCity
        Me.XrtxtCity.Location = New System.Drawing.Point(167, 24)
        Me.XrtxtCity.Name = "XrtxtCity"
        Me.XrtxtCity.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCity.Text = ""
        Me.XrtxtCity.Tag = "_City"
        Me.XrtxtCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblCompanyName
        Me.XrlblCompanyName.Location = New System.Drawing.Point(3, 45)
        Me.XrlblCompanyName.Name = "XrlblCompanyName"
        Me.XrlblCompanyName.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCompanyName.Text = "Company Name"
        Me.XrlblCompanyName.Tag = "ID_cap_Customer_CompanyName"
        Me.XrlblCompanyName.ParentStyleUsing.UseFont = False
        Me.XrlblCompanyName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinCompanyName
        Me.XrlinCompanyName.Location = New System.Drawing.Point(167, 64)
        Me.XrlinCompanyName.Name = "XrlinCompanyName"
        Me.XrlinCompanyName.LineWidth = 1
        Me.XrlinCompanyName.Size = New System.Drawing.Size(160, 1)
        'XrtxtCompanyName
        Me.XrtxtCompanyName.Location = New System.Drawing.Point(167, 45)
        Me.XrtxtCompanyName.Name = "XrtxtCompanyName"
        Me.XrtxtCompanyName.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCompanyName.Text = ""
        Me.XrtxtCompanyName.Tag = "_CompanyName"
        Me.XrtxtCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblContactName
        Me.XrlblContactName.Location = New System.Drawing.Point(3, 67)
        Me.XrlblContactName.Name = "XrlblContactName"
        Me.XrlblContactName.Size = New System.Drawing.Size(160, 19)
        Me.XrlblContactName.Text = "Contact Name"
        Me.XrlblContactName.Tag = "ID_cap_Customer_ContactName"
        Me.XrlblContactName.ParentStyleUsing.UseFont = False
        Me.XrlblContactName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinContactName
        Me.XrlinContactName.Location = New System.Drawing.Point(167, 86)
        Me.XrlinContactName.Name = "XrlinContactName"
        Me.XrlinContactName.LineWidth = 1
        Me.XrlinContactName.Size = New System.Drawing.Size(160, 1)
        'XrtxtContactName
        Me.XrtxtContactName.Location = New System.Drawing.Point(167, 67)
        Me.XrtxtContactName.Name = "XrtxtContactName"
        Me.XrtxtContactName.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtContactName.Text = ""
        Me.XrtxtContactName.Tag = "_ContactName"
        Me.XrtxtContactName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblContactTitle
        Me.XrlblContactTitle.Location = New System.Drawing.Point(3, 88)
        Me.XrlblContactTitle.Name = "XrlblContactTitle"
        Me.XrlblContactTitle.Size = New System.Drawing.Size(160, 19)
        Me.XrlblContactTitle.Text = "Contact Title"
        Me.XrlblContactTitle.Tag = "ID_cap_Customer_ContactTitle"
        Me.XrlblContactTitle.ParentStyleUsing.UseFont = False
        Me.XrlblContactTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinContactTitle
        Me.XrlinContactTitle.Location = New System.Drawing.Point(167, 107)
        Me.XrlinContactTitle.Name = "XrlinContactTitle"
        Me.XrlinContactTitle.LineWidth = 1
        Me.XrlinContactTitle.Size = New System.Drawing.Size(160, 1)
        'XrtxtContactTitle
        Me.XrtxtContactTitle.Location = New System.Drawing.Point(167, 88)
        Me.XrtxtContactTitle.Name = "XrtxtContactTitle"
        Me.XrtxtContactTitle.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtContactTitle.Text = ""
        Me.XrtxtContactTitle.Tag = "_ContactTitle"
        Me.XrtxtContactTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblCountry
        Me.XrlblCountry.Location = New System.Drawing.Point(3, 109)
        Me.XrlblCountry.Name = "XrlblCountry"
        Me.XrlblCountry.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCountry.Text = "Country"
        Me.XrlblCountry.Tag = "ID_cap_Customer_Country"
        Me.XrlblCountry.ParentStyleUsing.UseFont = False
        Me.XrlblCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinCountry
        Me.XrlinCountry.Location = New System.Drawing.Point(167, 128)
        Me.XrlinCountry.Name = "XrlinCountry"
        Me.XrlinCountry.LineWidth = 1
        Me.XrlinCountry.Size = New System.Drawing.Size(160, 1)
        'XrtxtCountry
        Me.XrtxtCountry.Location = New System.Drawing.Point(167, 109)
        Me.XrtxtCountry.Name = "XrtxtCountry"
        Me.XrtxtCountry.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCountry.Text = ""
        Me.XrtxtCountry.Tag = "_Country"
        Me.XrtxtCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblCustomerID
        Me.XrlblCustomerID.Location = New System.Drawing.Point(3, 131)
        Me.XrlblCustomerID.Name = "XrlblCustomerID"
        Me.XrlblCustomerID.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCustomerID.Text = "Customer ID"
        Me.XrlblCustomerID.Tag = "ID_cap_Customer_CustomerID"
        Me.XrlblCustomerID.ParentStyleUsing.UseFont = False
        Me.XrlblCustomerID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinCustomerID
        Me.XrlinCustomerID.Location = New System.Drawing.Point(167, 150)
        Me.XrlinCustomerID.Name = "XrlinCustomerID"
        Me.XrlinCustomerID.LineWidth = 1
        Me.XrlinCustomerID.Size = New System.Drawing.Size(160, 1)
        'XrtxtCustomerID
        Me.XrtxtCustomerID.Location = New System.Drawing.Point(167, 131)
        Me.XrtxtCustomerID.Name = "XrtxtCustomerID"
        Me.XrtxtCustomerID.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCustomerID.Text = ""
        Me.XrtxtCustomerID.Tag = "_CustomerID"
        Me.XrtxtCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblFax
        Me.XrlblFax.Location = New System.Drawing.Point(3, 152)
        Me.XrlblFax.Name = "XrlblFax"
        Me.XrlblFax.Size = New System.Drawing.Size(160, 19)
        Me.XrlblFax.Text = "Fax"
        Me.XrlblFax.Tag = "ID_cap_Customer_Fax"
        Me.XrlblFax.ParentStyleUsing.UseFont = False
        Me.XrlblFax.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinFax
        Me.XrlinFax.Location = New System.Drawing.Point(167, 171)
        Me.XrlinFax.Name = "XrlinFax"
        Me.XrlinFax.LineWidth = 1
        Me.XrlinFax.Size = New System.Drawing.Size(160, 1)
        'XrtxtFax
        Me.XrtxtFax.Location = New System.Drawing.Point(167, 152)
        Me.XrtxtFax.Name = "XrtxtFax"
        Me.XrtxtFax.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtFax.Text = ""
        Me.XrtxtFax.Tag = "_Fax"
        Me.XrtxtFax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblPhone
        Me.XrlblPhone.Location = New System.Drawing.Point(3, 173)
        Me.XrlblPhone.Name = "XrlblPhone"
        Me.XrlblPhone.Size = New System.Drawing.Size(160, 19)
        Me.XrlblPhone.Text = "Phone"
        Me.XrlblPhone.Tag = "ID_cap_Customer_Phone"
        Me.XrlblPhone.ParentStyleUsing.UseFont = False
        Me.XrlblPhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinPhone
        Me.XrlinPhone.Location = New System.Drawing.Point(167, 192)
        Me.XrlinPhone.Name = "XrlinPhone"
        Me.XrlinPhone.LineWidth = 1
        Me.XrlinPhone.Size = New System.Drawing.Size(160, 1)
        'XrtxtPhone
        Me.XrtxtPhone.Location = New System.Drawing.Point(167, 173)
        Me.XrtxtPhone.Name = "XrtxtPhone"
        Me.XrtxtPhone.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtPhone.Text = ""
        Me.XrtxtPhone.Tag = "_Phone"
        Me.XrtxtPhone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'XrlblPostalCode
        Me.XrlblPostalCode.Location = New System.Drawing.Point(3, 195)
        Me.XrlblPostalCode.Name = "XrlblPostalCode"
        Me.XrlblPostalCode.Size = New System.Drawing.Size(160, 19)
        Me.XrlblPostalCode.Text = "Postal Code"
        Me.XrlblPostalCode.Tag = "ID_cap_Customer_PostalCode"
        Me.XrlblPostalCode.ParentStyleUsing.UseFont = False
        Me.XrlblPostalCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinPostalCode
        Me.XrlinPostalCode.Location = New System.Drawing.Point(167, 214)
        Me.XrlinPostalCode.Name = "XrlinPostalCode"
        Me.XrlinPostalCode.LineWidth = 1
        Me.XrlinPostalCode.Size = New System.Drawing.Size(160, 1)
        'XrtxtPostalCode
        Me.XrtxtPostalCode.Location = New System.Drawing.Point(167, 195)
        Me.XrtxtPostalCode.Name = "XrtxtPostalCode"
        Me.XrtxtPostalCode.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtPostalCode.Text = ""
        Me.XrtxtPostalCode.Tag = "_PostalCode"
        Me.XrtxtPostalCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'XrlblRegion
        Me.XrlblRegion.Location = New System.Drawing.Point(3, 216)
        Me.XrlblRegion.Name = "XrlblRegion"
        Me.XrlblRegion.Size = New System.Drawing.Size(160, 19)
        Me.XrlblRegion.Text = "Region"
        Me.XrlblRegion.Tag = "ID_cap_Customer_Region"
        Me.XrlblRegion.ParentStyleUsing.UseFont = False
        Me.XrlblRegion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinRegion
        Me.XrlinRegion.Location = New System.Drawing.Point(167, 235)
        Me.XrlinRegion.Name = "XrlinRegion"
        Me.XrlinRegion.LineWidth = 1
        Me.XrlinRegion.Size = New System.Drawing.Size(160, 1)
        'XrtxtRegion
        Me.XrtxtRegion.Location = New System.Drawing.Point(167, 216)
        Me.XrtxtRegion.Name = "XrtxtRegion"
        Me.XrtxtRegion.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtRegion.Text = ""
        Me.XrtxtRegion.Tag = "_Region"
        Me.XrtxtRegion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblPhone2
        Me.XrlblPhone2.Location = New System.Drawing.Point(3, 237)
        Me.XrlblPhone2.Name = "XrlblPhone2"
        Me.XrlblPhone2.Size = New System.Drawing.Size(160, 19)
        Me.XrlblPhone2.Text = "Phone 2"
        Me.XrlblPhone2.Tag = "ID_cap_Customer_Phone2"
        Me.XrlblPhone2.ParentStyleUsing.UseFont = False
        Me.XrlblPhone2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinPhone2
        Me.XrlinPhone2.Location = New System.Drawing.Point(167, 256)
        Me.XrlinPhone2.Name = "XrlinPhone2"
        Me.XrlinPhone2.LineWidth = 1
        Me.XrlinPhone2.Size = New System.Drawing.Size(160, 1)
        'XrtxtPhone2
        Me.XrtxtPhone2.Location = New System.Drawing.Point(167, 237)
        Me.XrtxtPhone2.Name = "XrtxtPhone2"
        Me.XrtxtPhone2.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtPhone2.Text = ""
        Me.XrtxtPhone2.Tag = "_Phone 2"
        Me.XrtxtPhone2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblFax2
        Me.XrlblFax2.Location = New System.Drawing.Point(3, 259)
        Me.XrlblFax2.Name = "XrlblFax2"
        Me.XrlblFax2.Size = New System.Drawing.Size(160, 19)
        Me.XrlblFax2.Text = "Fax 2"
        Me.XrlblFax2.Tag = "ID_cap_Customer_Fax2"
        Me.XrlblFax2.ParentStyleUsing.UseFont = False
        Me.XrlblFax2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinFax2
        Me.XrlinFax2.Location = New System.Drawing.Point(167, 278)
        Me.XrlinFax2.Name = "XrlinFax2"
        Me.XrlinFax2.LineWidth = 1
        Me.XrlinFax2.Size = New System.Drawing.Size(160, 1)
        'XrtxtFax2
        Me.XrtxtFax2.Location = New System.Drawing.Point(167, 259)
        Me.XrtxtFax2.Name = "XrtxtFax2"
        Me.XrtxtFax2.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtFax2.Text = ""
        Me.XrtxtFax2.Tag = "_Fax 2"
        Me.XrtxtFax2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblCellPhone
        Me.XrlblCellPhone.Location = New System.Drawing.Point(3, 280)
        Me.XrlblCellPhone.Name = "XrlblCellPhone"
        Me.XrlblCellPhone.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCellPhone.Text = "Cell Phone"
        Me.XrlblCellPhone.Tag = "ID_cap_Customer_CellPhone"
        Me.XrlblCellPhone.ParentStyleUsing.UseFont = False
        Me.XrlblCellPhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinCellPhone
        Me.XrlinCellPhone.Location = New System.Drawing.Point(167, 299)
        Me.XrlinCellPhone.Name = "XrlinCellPhone"
        Me.XrlinCellPhone.LineWidth = 1
        Me.XrlinCellPhone.Size = New System.Drawing.Size(160, 1)
        'XrtxtCellPhone
        Me.XrtxtCellPhone.Location = New System.Drawing.Point(167, 280)
        Me.XrtxtCellPhone.Name = "XrtxtCellPhone"
        Me.XrtxtCellPhone.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCellPhone.Text = ""
        Me.XrtxtCellPhone.Tag = "_Cell Phone"
        Me.XrtxtCellPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrlblCellPhone2
        Me.XrlblCellPhone2.Location = New System.Drawing.Point(3, 301)
        Me.XrlblCellPhone2.Name = "XrlblCellPhone2"
        Me.XrlblCellPhone2.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCellPhone2.Text = "Cell Phone 2"
        Me.XrlblCellPhone2.Tag = "ID_cap_Customer_CellPhone2"
        Me.XrlblCellPhone2.ParentStyleUsing.UseFont = False
        Me.XrlblCellPhone2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        'XrlinCellPhone2
        Me.XrlinCellPhone2.Location = New System.Drawing.Point(167, 320)
        Me.XrlinCellPhone2.Name = "XrlinCellPhone2"
        Me.XrlinCellPhone2.LineWidth = 1
        Me.XrlinCellPhone2.Size = New System.Drawing.Size(160, 1)
        'XrtxtCellPhone2
        Me.XrtxtCellPhone2.Location = New System.Drawing.Point(167, 301)
        Me.XrtxtCellPhone2.Name = "XrtxtCellPhone2"
        Me.XrtxtCellPhone2.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCellPhone2.Text = ""
        Me.XrtxtCellPhone2.Tag = "_Cell Phone 2"
        Me.XrtxtCellPhone2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'XrPageBreak1
        Me.XrPageBreak1.Location = New System.Drawing.Point(9, 349)
        Me.XrPageBreak1.Name = "XrPageBreak1"
        'XrPageFooter
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
        Me.XrPageFooter.Height = 24
        Me.XrPageFooter.Name = "XrPageFooter"
        'XrlblPrintDate_
        Me.XrlblPrintDate_.Location = New System.Drawing.Point(667, 6)
        Me.XrlblPrintDate_.Name = "XrlblPrintDate_"
        Me.XrlblPrintDate_.Size = New System.Drawing.Size(234, 18)
        Me.XrlblPrintDate_.Text = "Printed On:"
        Me.XrlblPrintDate_.Tag = ""
        Me.XrlblPrintDate_.ParentStyleUsing.UseFont = False
        Me.XrlblPrintDate_.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        'XrLine4
        Me.XrLine4.Location = New System.Drawing.Point(0, 0)
        Me.XrLine4.Name = "XrLine4"
        Me.XrLine4.LineWidth = 2
        Me.XrLine4.Size = New System.Drawing.Size(667, 2)
        'XrtxtPage_
        Me.XrtxtPage_.Location = New System.Drawing.Point(42, 6)
        Me.XrtxtPage_.Name = "XrtxtPage_"
        Me.XrtxtPage_.Size = New System.Drawing.Size(36, 18)
        Me.XrtxtPage_.Text = ""
        Me.XrtxtPage_.Tag = "_"
        Me.XrtxtPage_.ParentStyleUsing.UseFont = False
        Me.XrtxtPage_.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.XrtxtPage_.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'XrtxtPageCount_
        Me.XrtxtPageCount_.Location = New System.Drawing.Point(96, 6)
        Me.XrtxtPageCount_.Name = "XrtxtPageCount_"
        Me.XrtxtPageCount_.Size = New System.Drawing.Size(30, 18)
        Me.XrtxtPageCount_.Text = ""
        Me.XrtxtPageCount_.Tag = "_"
        Me.XrtxtPageCount_.ParentStyleUsing.UseFont = False
        Me.XrtxtPageCount_.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.XrtxtPageCount_.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'XrlblOf_
        Me.XrlblOf_.Location = New System.Drawing.Point(78, 6)
        Me.XrlblOf_.Name = "XrlblOf_"
        Me.XrlblOf_.Size = New System.Drawing.Size(18, 18)
        Me.XrlblOf_.Text = "of"
        Me.XrlblOf_.Tag = ""
        Me.XrlblOf_.ParentStyleUsing.UseFont = False
        Me.XrlblOf_.Font = New System.Drawing.Font("Arial", 8.5!)
        'XrlblPage_
        Me.XrlblPage_.Location = New System.Drawing.Point(0, 6)
        Me.XrlblPage_.Name = "XrlblPage_"
        Me.XrlblPage_.Size = New System.Drawing.Size(42, 18)
        Me.XrlblPage_.Text = "Page"
        Me.XrlblPage_.Tag = ""
        Me.XrlblPage_.ParentStyleUsing.UseFont = False
        Me.XrlblPage_.Font = New System.Drawing.Font("Arial", 8.5!)
        Me.XrlblPage_.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'XrReportFooter
        Me.XrReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrReportFooter.Height = 0
        Me.XrReportFooter.Name = "XrReportFooter"
        'rptCustomer
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", XrControlStyle1)
        Me.StyleSheet.Add("Heading1", XrControlStyle2)
        Me.StyleSheet.Add("Heading2", XrControlStyle3)
        Me.StyleSheet.Add("Heading3", XrControlStyle4)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region 'End of Report Designer generated code

End Class
