' Lays out a supplier listing report on the DevExpress XtraReports base, with every band and
' control positioned in pixels inside InitializeComponent. Both constructors go through the
' parameterless one, so the layout is complete before the report is placed in any container.
' InitializeComponent creates the controls and sets their geometry. It then adds the five bands in
' print order, registers four named styles (Normal, Heading1, Heading2, Heading3) and ends with
' EndInit. Captions carry Tags of the form ID_cap_..., and detail labels carry Tags of the form
' _Field. Nothing in this class reads those Tags or binds data, so whatever fills the rows must
' act on the controls after construction.
Imports DevExpress.XtraReports.UI
''' <summary>
''' Builds a fixed-layout supplier listing from five bands: a report header, a page header, a detail
''' band, a page footer and a report footer. Every detail label starts with empty Text, so the
''' values printed in them must be supplied from outside this class.
''' </summary>
Public Class rptSuppliers
    Inherits XtraReportDerived

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Runs the parameterless constructor first, so the bands exist before the report joins the
    ''' container, which then disposes it together with the container's other components.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' MyClass binds this call to this class's own parameterless constructor. If Container is
        ' Nothing, the layout is still built and the failure comes only at Container.Add.
        MyClass.New()


        'Required by the Windows Form Designer
        Container.Add(Me)

    End Sub

    ''' <summary>
    ''' With no container, nothing here disposes the report automatically, so the caller must
    ''' dispose it.
    ''' </summary>
    Public Sub New()
        ' The base report must be built before InitializeComponent adds bands and styles to it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed parts are released only on an explicit Dispose, not on the finalizer path.
        If disposing Then
            ' This class never assigns components, so it can still be Nothing here.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base report is always disposed, whichever path reached this method.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Title block: a 2-pixel rule at y 0, the "Suppliers" label in the Heading1 style, then rules
    ''' at y 41 and 45 that form a double line under the title.
    ''' </summary>
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' All three header rules start at x 3 and are 400 wide, matching the title label, so widening
    ''' the title means widening them too.
    ''' </summary>
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Gets its 16-point bold Arial from the style registered under the key Heading1, so StyleName
    ''' and that StyleSheet key must match.
    ''' </summary>
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The title spans y 3 to 41 (3 + 38). The second rule covers y 41 to 43 and this rule y 45 to
    ''' 47, which leaves 6 pixels before the 53-high band ends.
    ''' </summary>
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Twelve column captions in bold white text on a grey (105,105,105) band whose back colour
    ''' ignores the parent style.
    ''' </summary>
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Captions run left to right with 6- or 7-pixel gaps. Supplier ID spans x 9 to 42, company
    ''' name starts at x 49, and region, the last caption, ends at x 976 (909 + 67), inside the
    ''' 983-wide footer rule.
    ''' </summary>
    Private WithEvents XrlblSupplierID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblContactName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblContactTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblFax As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblAddress As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblHomePage As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblRegion As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Each detail value label shares its left edge and width with its caption. For example,
    ''' company name sits at x 49 with width 127 in both bands, so moving a column means moving
    ''' both. A 1-pixel underline at y 19 sits under each value.
    ''' </summary>
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' This is the only right-aligned value, and fax is the only centred one; every other value is
    ''' left-aligned.
    ''' </summary>
    Private WithEvents XrtxtSupplierID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The value label covers y 0 to 19 and its underline sits at y 19, so the 24-high detail band
    ''' leaves 4 pixels between rows.
    ''' </summary>
    Private WithEvents XrlinSupplierID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCompanyName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtContactName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinContactName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtContactTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinContactTitle As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtFax As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinFax As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPhone As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtAddress As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinAddress As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCity As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCountry As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtHomePage As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinHomePage As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPostalCode As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtRegion As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinRegion As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Footer reads "Page n of m" from x 0, with labels at x 42, 78 and 96. A 983-pixel rule runs
    ''' across the top and the print date label sits at x 743.
    ''' </summary>
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    ''' <summary>
    ''' The Text is the fixed "Printed On:" and nothing here appends a date. The 234-wide label ends
    ''' at x 977.
    ''' </summary>
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The declared order differs from the on-page order. The footer reads "Page" (x 0 to 42), then
    ''' the page number (42 to 78), then "of" (78 to 96), then the count (96 to 126).
    ''' </summary>
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Has no controls and a height of 0, so it adds nothing to the printout.
    ''' </summary>
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim StyleSheetItem5 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim StyleSheetItem4 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim StyleSheetItem3 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim StyleSheetItem2 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrlblSupplierID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblContactName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblContactTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblFax = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblPhone = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblAddress = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblCity = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblCountry = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblHomePage = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblPostalCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblRegion = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrtxtSupplierID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinSupplierID = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinCompanyName = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtContactName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinContactName = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtContactTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinContactTitle = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtFax = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinFax = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtPhone = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinPhone = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtAddress = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinAddress = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtCity = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinCity = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtCountry = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinCountry = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtHomePage = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinHomePage = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtPostalCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinPostalCode = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtRegion = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinRegion = New DevExpress.XtraReports.UI.XRLine()
        Me.XrPageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.XrlblPrintDate_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine4 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtPage_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrtxtPageCount_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblOf_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblPage_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        Me.BeginInit()
        '
        'XrReportHeader
        '
        Me.XrReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLinReportHeader1, Me.XrlblReportHeader, Me.XrLinReportHeader2, Me.XrLinReportHeader3})
        Me.XrReportHeader.Height = 53
        Me.XrReportHeader.Name = "XrReportHeader"
        '
        'XrLinReportHeader1
        '
        Me.XrLinReportHeader1.Location = New System.Drawing.Point(3, 0)
        Me.XrLinReportHeader1.LineWidth = 2
        Me.XrLinReportHeader1.Name = "XrLinReportHeader1"
        Me.XrLinReportHeader1.Size = New System.Drawing.Size(400, 2)
        '
        'XrlblReportHeader
        '
        Me.XrlblReportHeader.Location = New System.Drawing.Point(3, 3)
        Me.XrlblReportHeader.Name = "XrlblReportHeader"
        Me.XrlblReportHeader.Size = New System.Drawing.Size(400, 38)
        Me.XrlblReportHeader.Text = "Suppliers"
        Me.XrlblReportHeader.Tag = "ID_cap_Suppliers"
        Me.XrlblReportHeader.StyleName = "Heading1"
        '
        'XrLinReportHeader2
        '
        Me.XrLinReportHeader2.Location = New System.Drawing.Point(3, 41)
        Me.XrLinReportHeader2.LineWidth = 2
        Me.XrLinReportHeader2.Name = "XrLinReportHeader2"
        Me.XrLinReportHeader2.Size = New System.Drawing.Size(400, 2)
        '
        'XrLinReportHeader3
        '
        Me.XrLinReportHeader3.Location = New System.Drawing.Point(3, 45)
        Me.XrLinReportHeader3.LineWidth = 2
        Me.XrLinReportHeader3.Name = "XrLinReportHeader3"
        Me.XrLinReportHeader3.Size = New System.Drawing.Size(400, 2)
        '
        'XrPageHeader
        '
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblSupplierID, Me.XrlblCompanyName, Me.XrlblContactName, Me.XrlblContactTitle, Me.XrlblFax, Me.XrlblPhone, Me.XrlblAddress, Me.XrlblCity, Me.XrlblCountry, Me.XrlblHomePage, Me.XrlblPostalCode, Me.XrlblRegion})
        Me.XrPageHeader.Height = 27
        Me.XrPageHeader.Name = "XrPageHeader"
        Me.XrPageHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrPageHeader.ParentStyleUsing.UseBackColor = False
        '
        'XrlblSupplierID
        '
        Me.XrlblSupplierID.Location = New System.Drawing.Point(9, 3)
        Me.XrlblSupplierID.Name = "XrlblSupplierID"
        Me.XrlblSupplierID.Size = New System.Drawing.Size(33, 19)
        Me.XrlblSupplierID.Text = "#"
        Me.XrlblSupplierID.Tag = "ID_cap_Supplier_SupplierID"
        Me.XrlblSupplierID.ParentStyleUsing.UseFont = False
        Me.XrlblSupplierID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblSupplierID.ParentStyleUsing.UseForeColor = False
        Me.XrlblSupplierID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblCompanyName
        '
        Me.XrlblCompanyName.Location = New System.Drawing.Point(49, 3)
        Me.XrlblCompanyName.Name = "XrlblCompanyName"
        Me.XrlblCompanyName.Size = New System.Drawing.Size(127, 19)
        Me.XrlblCompanyName.Text = "Supplier Name"
        Me.XrlblCompanyName.Tag = "ID_cap_Supplier_CompanyName"
        Me.XrlblCompanyName.ParentStyleUsing.UseFont = False
        Me.XrlblCompanyName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblCompanyName.ParentStyleUsing.UseForeColor = False
        Me.XrlblCompanyName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblContactName
        '
        Me.XrlblContactName.Location = New System.Drawing.Point(183, 3)
        Me.XrlblContactName.Name = "XrlblContactName"
        Me.XrlblContactName.Size = New System.Drawing.Size(107, 19)
        Me.XrlblContactName.Text = "Supplier Contact"
        Me.XrlblContactName.Tag = "ID_cap_Supplier_ContactName"
        Me.XrlblContactName.ParentStyleUsing.UseFont = False
        Me.XrlblContactName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblContactName.ParentStyleUsing.UseForeColor = False
        Me.XrlblContactName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblContactName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblContactTitle
        '
        Me.XrlblContactTitle.Location = New System.Drawing.Point(296, 3)
        Me.XrlblContactTitle.Name = "XrlblContactTitle"
        Me.XrlblContactTitle.Size = New System.Drawing.Size(93, 19)
        Me.XrlblContactTitle.Text = "Contact Title"
        Me.XrlblContactTitle.Tag = "ID_cap_Supplier_ContactTitle"
        Me.XrlblContactTitle.ParentStyleUsing.UseFont = False
        Me.XrlblContactTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblContactTitle.ParentStyleUsing.UseForeColor = False
        Me.XrlblContactTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblContactTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblFax
        '
        Me.XrlblFax.Location = New System.Drawing.Point(396, 3)
        Me.XrlblFax.Name = "XrlblFax"
        Me.XrlblFax.Size = New System.Drawing.Size(67, 19)
        Me.XrlblFax.Text = "Fax"
        Me.XrlblFax.Tag = "ID_cap_Supplier_Fax"
        Me.XrlblFax.ParentStyleUsing.UseFont = False
        Me.XrlblFax.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblFax.ParentStyleUsing.UseForeColor = False
        Me.XrlblFax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblFax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblPhone
        '
        Me.XrlblPhone.Location = New System.Drawing.Point(469, 3)
        Me.XrlblPhone.Name = "XrlblPhone"
        Me.XrlblPhone.Size = New System.Drawing.Size(67, 19)
        Me.XrlblPhone.Text = "Phone"
        Me.XrlblPhone.Tag = "ID_cap_Supplier_Phone"
        Me.XrlblPhone.ParentStyleUsing.UseFont = False
        Me.XrlblPhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblPhone.ParentStyleUsing.UseForeColor = False
        Me.XrlblPhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblPhone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblAddress
        '
        Me.XrlblAddress.Location = New System.Drawing.Point(543, 3)
        Me.XrlblAddress.Name = "XrlblAddress"
        Me.XrlblAddress.Size = New System.Drawing.Size(67, 19)
        Me.XrlblAddress.Text = "Address"
        Me.XrlblAddress.Tag = "ID_cap_Supplier_Address"
        Me.XrlblAddress.ParentStyleUsing.UseFont = False
        Me.XrlblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblAddress.ParentStyleUsing.UseForeColor = False
        Me.XrlblAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblCity
        '
        Me.XrlblCity.Location = New System.Drawing.Point(616, 3)
        Me.XrlblCity.Name = "XrlblCity"
        Me.XrlblCity.Size = New System.Drawing.Size(67, 19)
        Me.XrlblCity.Text = "City"
        Me.XrlblCity.Tag = "ID_cap_Supplier_City"
        Me.XrlblCity.ParentStyleUsing.UseFont = False
        Me.XrlblCity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblCity.ParentStyleUsing.UseForeColor = False
        Me.XrlblCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblCity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblCountry
        '
        Me.XrlblCountry.Location = New System.Drawing.Point(689, 3)
        Me.XrlblCountry.Name = "XrlblCountry"
        Me.XrlblCountry.Size = New System.Drawing.Size(67, 19)
        Me.XrlblCountry.Text = "Country"
        Me.XrlblCountry.Tag = "ID_cap_Supplier_Country"
        Me.XrlblCountry.ParentStyleUsing.UseFont = False
        Me.XrlblCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblCountry.ParentStyleUsing.UseForeColor = False
        Me.XrlblCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblCountry.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblHomePage
        '
        Me.XrlblHomePage.Location = New System.Drawing.Point(763, 3)
        Me.XrlblHomePage.Name = "XrlblHomePage"
        Me.XrlblHomePage.Size = New System.Drawing.Size(67, 19)
        Me.XrlblHomePage.Text = "Home Page"
        Me.XrlblHomePage.Tag = "ID_cap_Supplier_HomePage"
        Me.XrlblHomePage.ParentStyleUsing.UseFont = False
        Me.XrlblHomePage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblHomePage.ParentStyleUsing.UseForeColor = False
        Me.XrlblHomePage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblHomePage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblPostalCode
        '
        Me.XrlblPostalCode.Location = New System.Drawing.Point(836, 3)
        Me.XrlblPostalCode.Name = "XrlblPostalCode"
        Me.XrlblPostalCode.Size = New System.Drawing.Size(67, 19)
        Me.XrlblPostalCode.Text = "Postal Code"
        Me.XrlblPostalCode.Tag = "ID_cap_Supplier_PostalCode"
        Me.XrlblPostalCode.ParentStyleUsing.UseFont = False
        Me.XrlblPostalCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblPostalCode.ParentStyleUsing.UseForeColor = False
        Me.XrlblPostalCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblPostalCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblRegion
        '
        Me.XrlblRegion.Location = New System.Drawing.Point(909, 3)
        Me.XrlblRegion.Name = "XrlblRegion"
        Me.XrlblRegion.Size = New System.Drawing.Size(67, 19)
        Me.XrlblRegion.Text = "Region"
        Me.XrlblRegion.Tag = "ID_cap_Supplier_Region"
        Me.XrlblRegion.ParentStyleUsing.UseFont = False
        Me.XrlblRegion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblRegion.ParentStyleUsing.UseForeColor = False
        Me.XrlblRegion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblRegion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtSupplierID, Me.XrlinSupplierID, Me.XrtxtCompanyName, Me.XrlinCompanyName, Me.XrtxtContactName, Me.XrlinContactName, Me.XrtxtContactTitle, Me.XrlinContactTitle, Me.XrtxtFax, Me.XrlinFax, Me.XrtxtPhone, Me.XrlinPhone, Me.XrtxtAddress, Me.XrlinAddress, Me.XrtxtCity, Me.XrlinCity, Me.XrtxtCountry, Me.XrlinCountry, Me.XrtxtHomePage, Me.XrlinHomePage, Me.XrtxtPostalCode, Me.XrlinPostalCode, Me.XrtxtRegion, Me.XrlinRegion})
        Me.XrDetail.Height = 24
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtSupplierID
        '
        Me.XrtxtSupplierID.Location = New System.Drawing.Point(9, 0)
        Me.XrtxtSupplierID.Name = "XrtxtSupplierID"
        Me.XrtxtSupplierID.Size = New System.Drawing.Size(33, 19)
        Me.XrtxtSupplierID.Text = ""
        Me.XrtxtSupplierID.Tag = "_SupplierID"
        Me.XrtxtSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinSupplierID
        '
        Me.XrlinSupplierID.Location = New System.Drawing.Point(9, 19)
        Me.XrlinSupplierID.LineWidth = 1
        Me.XrlinSupplierID.Name = "XrlinSupplierID"
        Me.XrlinSupplierID.Size = New System.Drawing.Size(34, 1)
        '
        'XrtxtCompanyName
        '
        Me.XrtxtCompanyName.Location = New System.Drawing.Point(49, 0)
        Me.XrtxtCompanyName.Name = "XrtxtCompanyName"
        Me.XrtxtCompanyName.Size = New System.Drawing.Size(127, 19)
        Me.XrtxtCompanyName.Text = ""
        Me.XrtxtCompanyName.Tag = "_CompanyName"
        Me.XrtxtCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinCompanyName
        '
        Me.XrlinCompanyName.Location = New System.Drawing.Point(49, 19)
        Me.XrlinCompanyName.LineWidth = 1
        Me.XrlinCompanyName.Name = "XrlinCompanyName"
        Me.XrlinCompanyName.Size = New System.Drawing.Size(127, 1)
        '
        'XrtxtContactName
        '
        Me.XrtxtContactName.Location = New System.Drawing.Point(183, 0)
        Me.XrtxtContactName.Name = "XrtxtContactName"
        Me.XrtxtContactName.Size = New System.Drawing.Size(107, 19)
        Me.XrtxtContactName.Text = ""
        Me.XrtxtContactName.Tag = "_ContactName"
        Me.XrtxtContactName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinContactName
        '
        Me.XrlinContactName.Location = New System.Drawing.Point(183, 19)
        Me.XrlinContactName.LineWidth = 1
        Me.XrlinContactName.Name = "XrlinContactName"
        Me.XrlinContactName.Size = New System.Drawing.Size(106, 1)
        '
        'XrtxtContactTitle
        '
        Me.XrtxtContactTitle.Location = New System.Drawing.Point(296, 0)
        Me.XrtxtContactTitle.Name = "XrtxtContactTitle"
        Me.XrtxtContactTitle.Size = New System.Drawing.Size(93, 19)
        Me.XrtxtContactTitle.Text = ""
        Me.XrtxtContactTitle.Tag = "_ContactTitle"
        Me.XrtxtContactTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinContactTitle
        '
        Me.XrlinContactTitle.Location = New System.Drawing.Point(296, 19)
        Me.XrlinContactTitle.LineWidth = 1
        Me.XrlinContactTitle.Name = "XrlinContactTitle"
        Me.XrlinContactTitle.Size = New System.Drawing.Size(93, 1)
        '
        'XrtxtFax
        '
        Me.XrtxtFax.Location = New System.Drawing.Point(396, 0)
        Me.XrtxtFax.Name = "XrtxtFax"
        Me.XrtxtFax.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtFax.Text = ""
        Me.XrtxtFax.Tag = "_Fax"
        Me.XrtxtFax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlinFax
        '
        Me.XrlinFax.Location = New System.Drawing.Point(396, 19)
        Me.XrlinFax.LineWidth = 1
        Me.XrlinFax.Name = "XrlinFax"
        Me.XrlinFax.Size = New System.Drawing.Size(67, 1)
        '
        'XrtxtPhone
        '
        Me.XrtxtPhone.Location = New System.Drawing.Point(469, 0)
        Me.XrtxtPhone.Name = "XrtxtPhone"
        Me.XrtxtPhone.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtPhone.Text = ""
        Me.XrtxtPhone.Tag = "_Phone"
        Me.XrtxtPhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinPhone
        '
        Me.XrlinPhone.Location = New System.Drawing.Point(469, 19)
        Me.XrlinPhone.LineWidth = 1
        Me.XrlinPhone.Name = "XrlinPhone"
        Me.XrlinPhone.Size = New System.Drawing.Size(67, 1)
        '
        'XrtxtAddress
        '
        Me.XrtxtAddress.Location = New System.Drawing.Point(543, 0)
        Me.XrtxtAddress.Name = "XrtxtAddress"
        Me.XrtxtAddress.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtAddress.Text = ""
        Me.XrtxtAddress.Tag = "_Address"
        Me.XrtxtAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinAddress
        '
        Me.XrlinAddress.Location = New System.Drawing.Point(543, 19)
        Me.XrlinAddress.LineWidth = 1
        Me.XrlinAddress.Name = "XrlinAddress"
        Me.XrlinAddress.Size = New System.Drawing.Size(66, 1)
        '
        'XrtxtCity
        '
        Me.XrtxtCity.Location = New System.Drawing.Point(616, 0)
        Me.XrtxtCity.Name = "XrtxtCity"
        Me.XrtxtCity.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtCity.Text = ""
        Me.XrtxtCity.Tag = "_City"
        Me.XrtxtCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinCity
        '
        Me.XrlinCity.Location = New System.Drawing.Point(616, 19)
        Me.XrlinCity.LineWidth = 1
        Me.XrlinCity.Name = "XrlinCity"
        Me.XrlinCity.Size = New System.Drawing.Size(67, 1)
        '
        'XrtxtCountry
        '
        Me.XrtxtCountry.Location = New System.Drawing.Point(689, 0)
        Me.XrtxtCountry.Name = "XrtxtCountry"
        Me.XrtxtCountry.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtCountry.Text = ""
        Me.XrtxtCountry.Tag = "_Country"
        Me.XrtxtCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinCountry
        '
        Me.XrlinCountry.Location = New System.Drawing.Point(689, 19)
        Me.XrlinCountry.LineWidth = 1
        Me.XrlinCountry.Name = "XrlinCountry"
        Me.XrlinCountry.Size = New System.Drawing.Size(67, 1)
        '
        'XrtxtHomePage
        '
        Me.XrtxtHomePage.Location = New System.Drawing.Point(763, 0)
        Me.XrtxtHomePage.Name = "XrtxtHomePage"
        Me.XrtxtHomePage.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtHomePage.Text = ""
        Me.XrtxtHomePage.Tag = "_HomePage"
        Me.XrtxtHomePage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinHomePage
        '
        Me.XrlinHomePage.Location = New System.Drawing.Point(763, 19)
        Me.XrlinHomePage.LineWidth = 1
        Me.XrlinHomePage.Name = "XrlinHomePage"
        Me.XrlinHomePage.Size = New System.Drawing.Size(66, 1)
        '
        'XrtxtPostalCode
        '
        Me.XrtxtPostalCode.Location = New System.Drawing.Point(836, 0)
        Me.XrtxtPostalCode.Name = "XrtxtPostalCode"
        Me.XrtxtPostalCode.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtPostalCode.Text = ""
        Me.XrtxtPostalCode.Tag = "_PostalCode"
        Me.XrtxtPostalCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinPostalCode
        '
        Me.XrlinPostalCode.Location = New System.Drawing.Point(836, 19)
        Me.XrlinPostalCode.LineWidth = 1
        Me.XrlinPostalCode.Name = "XrlinPostalCode"
        Me.XrlinPostalCode.Size = New System.Drawing.Size(67, 1)
        '
        'XrtxtRegion
        '
        Me.XrtxtRegion.Location = New System.Drawing.Point(909, 0)
        Me.XrtxtRegion.Name = "XrtxtRegion"
        Me.XrtxtRegion.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtRegion.Text = ""
        Me.XrtxtRegion.Tag = "_Region"
        Me.XrtxtRegion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinRegion
        '
        Me.XrlinRegion.Location = New System.Drawing.Point(909, 19)
        Me.XrlinRegion.LineWidth = 1
        Me.XrlinRegion.Name = "XrlinRegion"
        Me.XrlinRegion.Size = New System.Drawing.Size(67, 1)
        '
        'XrPageFooter
        '
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
        Me.XrPageFooter.Height = 24
        Me.XrPageFooter.Name = "XrPageFooter"
        '
        'XrlblPrintDate_
        '
        Me.XrlblPrintDate_.Location = New System.Drawing.Point(743, 6)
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
        Me.XrLine4.LineWidth = 2
        Me.XrLine4.Name = "XrLine4"
        Me.XrLine4.Size = New System.Drawing.Size(983, 2)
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
        'rptSuppliers
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", StyleSheetItem5)
        Me.StyleSheet.Add("Heading1", StyleSheetItem4)
        Me.StyleSheet.Add("Heading2", StyleSheetItem3)
        Me.StyleSheet.Add("Heading3", StyleSheetItem2)
        Me.EndInit()

    End Sub

#End Region

End Class
