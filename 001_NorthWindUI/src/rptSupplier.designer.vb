Public Class rptSupplier
    Inherits XtraReportDerived

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        Container.Add(Me)
    End Sub

    Public Sub New()
        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (Not components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    Private WithEvents XrlblAddress As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinAddress As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtAddress As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCity As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCompanyName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblContactName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinContactName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtContactName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblContactTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinContactTitle As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtContactTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCountry As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblFax As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinFax As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtFax As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblHomePage As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinHomePage As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtHomePage As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPhone As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPostalCode As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblRegion As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinRegion As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtRegion As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblSupplierID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinSupplierID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtSupplierID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand

    '//Required by the Visual Studio Designer
    Private components As System.ComponentModel.IContainer

    '<Summary>
    '// NOTE: The following procedure is required by the Visual Studio Designer
    '// It can be modified using the Visual Studio Designer.  
    '// Do not modify it using the code editor.
    '</Summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrlblAddress = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinAddress = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtAddress = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblCity = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinCity = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtCity = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinCompanyName = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblContactName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinContactName = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtContactName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblContactTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinContactTitle = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtContactTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblCountry = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinCountry = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtCountry = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblFax = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinFax = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtFax = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblHomePage = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinHomePage = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtHomePage = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblPhone = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinPhone = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtPhone = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblPostalCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinPostalCode = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtPostalCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblRegion = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinRegion = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtRegion = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblSupplierID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinSupplierID = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtSupplierID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPageBreak1 = New DevExpress.XtraReports.UI.XRPageBreak()
        Me.XrPageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.XrlblPrintDate_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine4 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtPage_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrtxtPageCount_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblOf_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblPage_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'XrReportHeader
        '
        Me.XrReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrReportHeader.Height = CType("0", Integer)
        Me.XrReportHeader.Name = "XrReportHeader"
        '
        'XrPageHeader
        '
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLinReportHeader1, Me.XrlblReportHeader, Me.XrLinReportHeader2, Me.XrLinReportHeader3})
        Me.XrPageHeader.Height = CType("53", Integer)
        Me.XrPageHeader.Name = "XrPageHeader"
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
        Me.XrlblReportHeader.Text = "Supplier"
        Me.XrlblReportHeader.Tag = "ID_cap_Supplier"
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
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblAddress, Me.XrlinAddress, Me.XrtxtAddress, Me.XrlblCity, Me.XrlinCity, Me.XrtxtCity, Me.XrlblCompanyName, Me.XrlinCompanyName, Me.XrtxtCompanyName, Me.XrlblContactName, Me.XrlinContactName, Me.XrtxtContactName, Me.XrlblContactTitle, Me.XrlinContactTitle, Me.XrtxtContactTitle, Me.XrlblCountry, Me.XrlinCountry, Me.XrtxtCountry, Me.XrlblFax, Me.XrlinFax, Me.XrtxtFax, Me.XrlblHomePage, Me.XrlinHomePage, Me.XrtxtHomePage, Me.XrlblPhone, Me.XrlinPhone, Me.XrtxtPhone, Me.XrlblPostalCode, Me.XrlinPostalCode, Me.XrtxtPostalCode, Me.XrlblRegion, Me.XrlinRegion, Me.XrtxtRegion, Me.XrlblSupplierID, Me.XrlinSupplierID, Me.XrtxtSupplierID, Me.XrPageBreak1})
        Me.XrDetail.Height = CType("263", Integer)
        Me.XrDetail.Name = "XrDetail"
        '
        'XrlblAddress
        '
        Me.XrlblAddress.Location = New System.Drawing.Point(3, 3)
        Me.XrlblAddress.Name = "XrlblAddress"
        Me.XrlblAddress.Size = New System.Drawing.Size(160, 19)
        Me.XrlblAddress.Text = "Address"
        Me.XrlblAddress.Tag = "ID_cap_Supplier_Address"
        Me.XrlblAddress.ParentStyleUsing.UseFont = False
        Me.XrlblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinAddress
        '
        Me.XrlinAddress.Location = New System.Drawing.Point(167, 22)
        Me.XrlinAddress.Size = New System.Drawing.Size(160, 1)
        Me.XrlinAddress.Name = "XrlinAddress"
        Me.XrlinAddress.LineWidth = 1
        '
        'XrtxtAddress
        '
        Me.XrtxtAddress.Location = New System.Drawing.Point(167, 3)
        Me.XrtxtAddress.Name = "XrtxtAddress"
        Me.XrtxtAddress.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtAddress.Text = ""
        Me.XrtxtAddress.Tag = "_Address"
        Me.XrtxtAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblCity
        '
        Me.XrlblCity.Location = New System.Drawing.Point(3, 24)
        Me.XrlblCity.Name = "XrlblCity"
        Me.XrlblCity.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCity.Text = "City"
        Me.XrlblCity.Tag = "ID_cap_Supplier_City"
        Me.XrlblCity.ParentStyleUsing.UseFont = False
        Me.XrlblCity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinCity
        '
        Me.XrlinCity.Location = New System.Drawing.Point(167, 43)
        Me.XrlinCity.Size = New System.Drawing.Size(160, 1)
        Me.XrlinCity.Name = "XrlinCity"
        Me.XrlinCity.LineWidth = 1
        '
        'XrtxtCity
        '
        Me.XrtxtCity.Location = New System.Drawing.Point(167, 24)
        Me.XrtxtCity.Name = "XrtxtCity"
        Me.XrtxtCity.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCity.Text = ""
        Me.XrtxtCity.Tag = "_City"
        Me.XrtxtCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblCompanyName
        '
        Me.XrlblCompanyName.Location = New System.Drawing.Point(3, 45)
        Me.XrlblCompanyName.Name = "XrlblCompanyName"
        Me.XrlblCompanyName.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCompanyName.Text = "Supplier Name"
        Me.XrlblCompanyName.Tag = "ID_cap_Supplier_CompanyName"
        Me.XrlblCompanyName.ParentStyleUsing.UseFont = False
        Me.XrlblCompanyName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinCompanyName
        '
        Me.XrlinCompanyName.Location = New System.Drawing.Point(167, 64)
        Me.XrlinCompanyName.Size = New System.Drawing.Size(160, 1)
        Me.XrlinCompanyName.Name = "XrlinCompanyName"
        Me.XrlinCompanyName.LineWidth = 1
        '
        'XrtxtCompanyName
        '
        Me.XrtxtCompanyName.Location = New System.Drawing.Point(167, 45)
        Me.XrtxtCompanyName.Name = "XrtxtCompanyName"
        Me.XrtxtCompanyName.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCompanyName.Text = ""
        Me.XrtxtCompanyName.Tag = "_CompanyName"
        Me.XrtxtCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblContactName
        '
        Me.XrlblContactName.Location = New System.Drawing.Point(3, 67)
        Me.XrlblContactName.Name = "XrlblContactName"
        Me.XrlblContactName.Size = New System.Drawing.Size(160, 19)
        Me.XrlblContactName.Text = "Supplier Contact"
        Me.XrlblContactName.Tag = "ID_cap_Supplier_ContactName"
        Me.XrlblContactName.ParentStyleUsing.UseFont = False
        Me.XrlblContactName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinContactName
        '
        Me.XrlinContactName.Location = New System.Drawing.Point(167, 86)
        Me.XrlinContactName.Size = New System.Drawing.Size(160, 1)
        Me.XrlinContactName.Name = "XrlinContactName"
        Me.XrlinContactName.LineWidth = 1
        '
        'XrtxtContactName
        '
        Me.XrtxtContactName.Location = New System.Drawing.Point(167, 67)
        Me.XrtxtContactName.Name = "XrtxtContactName"
        Me.XrtxtContactName.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtContactName.Text = ""
        Me.XrtxtContactName.Tag = "_ContactName"
        Me.XrtxtContactName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblContactTitle
        '
        Me.XrlblContactTitle.Location = New System.Drawing.Point(3, 88)
        Me.XrlblContactTitle.Name = "XrlblContactTitle"
        Me.XrlblContactTitle.Size = New System.Drawing.Size(160, 19)
        Me.XrlblContactTitle.Text = "Contact Title"
        Me.XrlblContactTitle.Tag = "ID_cap_Supplier_ContactTitle"
        Me.XrlblContactTitle.ParentStyleUsing.UseFont = False
        Me.XrlblContactTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinContactTitle
        '
        Me.XrlinContactTitle.Location = New System.Drawing.Point(167, 107)
        Me.XrlinContactTitle.Size = New System.Drawing.Size(160, 1)
        Me.XrlinContactTitle.Name = "XrlinContactTitle"
        Me.XrlinContactTitle.LineWidth = 1
        '
        'XrtxtContactTitle
        '
        Me.XrtxtContactTitle.Location = New System.Drawing.Point(167, 88)
        Me.XrtxtContactTitle.Name = "XrtxtContactTitle"
        Me.XrtxtContactTitle.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtContactTitle.Text = ""
        Me.XrtxtContactTitle.Tag = "_ContactTitle"
        Me.XrtxtContactTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblCountry
        '
        Me.XrlblCountry.Location = New System.Drawing.Point(3, 109)
        Me.XrlblCountry.Name = "XrlblCountry"
        Me.XrlblCountry.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCountry.Text = "Country"
        Me.XrlblCountry.Tag = "ID_cap_Supplier_Country"
        Me.XrlblCountry.ParentStyleUsing.UseFont = False
        Me.XrlblCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinCountry
        '
        Me.XrlinCountry.Location = New System.Drawing.Point(167, 128)
        Me.XrlinCountry.Size = New System.Drawing.Size(160, 1)
        Me.XrlinCountry.Name = "XrlinCountry"
        Me.XrlinCountry.LineWidth = 1
        '
        'XrtxtCountry
        '
        Me.XrtxtCountry.Location = New System.Drawing.Point(167, 109)
        Me.XrtxtCountry.Name = "XrtxtCountry"
        Me.XrtxtCountry.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCountry.Text = ""
        Me.XrtxtCountry.Tag = "_Country"
        Me.XrtxtCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblFax
        '
        Me.XrlblFax.Location = New System.Drawing.Point(3, 131)
        Me.XrlblFax.Name = "XrlblFax"
        Me.XrlblFax.Size = New System.Drawing.Size(160, 19)
        Me.XrlblFax.Text = "Fax"
        Me.XrlblFax.Tag = "ID_cap_Supplier_Fax"
        Me.XrlblFax.ParentStyleUsing.UseFont = False
        Me.XrlblFax.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinFax
        '
        Me.XrlinFax.Location = New System.Drawing.Point(167, 150)
        Me.XrlinFax.Size = New System.Drawing.Size(160, 1)
        Me.XrlinFax.Name = "XrlinFax"
        Me.XrlinFax.LineWidth = 1
        '
        'XrtxtFax
        '
        Me.XrtxtFax.Location = New System.Drawing.Point(167, 131)
        Me.XrtxtFax.Name = "XrtxtFax"
        Me.XrtxtFax.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtFax.Text = ""
        Me.XrtxtFax.Tag = "_Fax"
        Me.XrtxtFax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblHomePage
        '
        Me.XrlblHomePage.Location = New System.Drawing.Point(3, 152)
        Me.XrlblHomePage.Name = "XrlblHomePage"
        Me.XrlblHomePage.Size = New System.Drawing.Size(160, 19)
        Me.XrlblHomePage.Text = "Home Page"
        Me.XrlblHomePage.Tag = "ID_cap_Supplier_HomePage"
        Me.XrlblHomePage.ParentStyleUsing.UseFont = False
        Me.XrlblHomePage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinHomePage
        '
        Me.XrlinHomePage.Location = New System.Drawing.Point(167, 171)
        Me.XrlinHomePage.Size = New System.Drawing.Size(160, 1)
        Me.XrlinHomePage.Name = "XrlinHomePage"
        Me.XrlinHomePage.LineWidth = 1
        '
        'XrtxtHomePage
        '
        Me.XrtxtHomePage.Location = New System.Drawing.Point(167, 152)
        Me.XrtxtHomePage.Name = "XrtxtHomePage"
        Me.XrtxtHomePage.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtHomePage.Text = ""
        Me.XrtxtHomePage.Tag = "_HomePage"
        Me.XrtxtHomePage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblPhone
        '
        Me.XrlblPhone.Location = New System.Drawing.Point(3, 173)
        Me.XrlblPhone.Name = "XrlblPhone"
        Me.XrlblPhone.Size = New System.Drawing.Size(160, 19)
        Me.XrlblPhone.Text = "Phone"
        Me.XrlblPhone.Tag = "ID_cap_Supplier_Phone"
        Me.XrlblPhone.ParentStyleUsing.UseFont = False
        Me.XrlblPhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinPhone
        '
        Me.XrlinPhone.Location = New System.Drawing.Point(167, 192)
        Me.XrlinPhone.Size = New System.Drawing.Size(160, 1)
        Me.XrlinPhone.Name = "XrlinPhone"
        Me.XrlinPhone.LineWidth = 1
        '
        'XrtxtPhone
        '
        Me.XrtxtPhone.Location = New System.Drawing.Point(167, 173)
        Me.XrtxtPhone.Name = "XrtxtPhone"
        Me.XrtxtPhone.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtPhone.Text = ""
        Me.XrtxtPhone.Tag = "_Phone"
        Me.XrtxtPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblPostalCode
        '
        Me.XrlblPostalCode.Location = New System.Drawing.Point(3, 195)
        Me.XrlblPostalCode.Name = "XrlblPostalCode"
        Me.XrlblPostalCode.Size = New System.Drawing.Size(160, 19)
        Me.XrlblPostalCode.Text = "Postal Code"
        Me.XrlblPostalCode.Tag = "ID_cap_Supplier_PostalCode"
        Me.XrlblPostalCode.ParentStyleUsing.UseFont = False
        Me.XrlblPostalCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinPostalCode
        '
        Me.XrlinPostalCode.Location = New System.Drawing.Point(167, 214)
        Me.XrlinPostalCode.Size = New System.Drawing.Size(160, 1)
        Me.XrlinPostalCode.Name = "XrlinPostalCode"
        Me.XrlinPostalCode.LineWidth = 1
        '
        'XrtxtPostalCode
        '
        Me.XrtxtPostalCode.Location = New System.Drawing.Point(167, 195)
        Me.XrtxtPostalCode.Name = "XrtxtPostalCode"
        Me.XrtxtPostalCode.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtPostalCode.Text = ""
        Me.XrtxtPostalCode.Tag = "_PostalCode"
        Me.XrtxtPostalCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblRegion
        '
        Me.XrlblRegion.Location = New System.Drawing.Point(3, 216)
        Me.XrlblRegion.Name = "XrlblRegion"
        Me.XrlblRegion.Size = New System.Drawing.Size(160, 19)
        Me.XrlblRegion.Text = "Region"
        Me.XrlblRegion.Tag = "ID_cap_Supplier_Region"
        Me.XrlblRegion.ParentStyleUsing.UseFont = False
        Me.XrlblRegion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinRegion
        '
        Me.XrlinRegion.Location = New System.Drawing.Point(167, 235)
        Me.XrlinRegion.Size = New System.Drawing.Size(160, 1)
        Me.XrlinRegion.Name = "XrlinRegion"
        Me.XrlinRegion.LineWidth = 1
        '
        'XrtxtRegion
        '
        Me.XrtxtRegion.Location = New System.Drawing.Point(167, 216)
        Me.XrtxtRegion.Name = "XrtxtRegion"
        Me.XrtxtRegion.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtRegion.Text = ""
        Me.XrtxtRegion.Tag = "_Region"
        Me.XrtxtRegion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblSupplierID
        '
        Me.XrlblSupplierID.Location = New System.Drawing.Point(3, 237)
        Me.XrlblSupplierID.Name = "XrlblSupplierID"
        Me.XrlblSupplierID.Size = New System.Drawing.Size(160, 19)
        Me.XrlblSupplierID.Text = "#"
        Me.XrlblSupplierID.Tag = "ID_cap_Supplier_SupplierID"
        Me.XrlblSupplierID.ParentStyleUsing.UseFont = False
        Me.XrlblSupplierID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinSupplierID
        '
        Me.XrlinSupplierID.Location = New System.Drawing.Point(167, 256)
        Me.XrlinSupplierID.Size = New System.Drawing.Size(160, 1)
        Me.XrlinSupplierID.Name = "XrlinSupplierID"
        Me.XrlinSupplierID.LineWidth = 1
        '
        'XrtxtSupplierID
        '
        Me.XrtxtSupplierID.Location = New System.Drawing.Point(167, 237)
        Me.XrtxtSupplierID.Name = "XrtxtSupplierID"
        Me.XrtxtSupplierID.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtSupplierID.Text = ""
        Me.XrtxtSupplierID.Tag = "_SupplierID"
        Me.XrtxtSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrPageBreak1
        '
        Me.XrPageBreak1.Location = New System.Drawing.Point(9, 285)
        Me.XrPageBreak1.Name = "XrPageBreak1"
        '
        'XrPageFooter
        '
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
        Me.XrPageFooter.Height = CType("24", Integer)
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
        Me.XrLine4.Size = New System.Drawing.Size(667, 2)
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
        'rptSupplier
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText))
        Me.StyleSheet.Add("Heading1", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText))
        Me.StyleSheet.Add("Heading2", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText))
        Me.StyleSheet.Add("Heading3", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText))
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
