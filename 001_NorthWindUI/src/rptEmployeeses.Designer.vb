Partial Class rptEmployeeses
    Inherits NorthWindUI.XtraReportDerived

    'Required by the Designer
    Private components As System.ComponentModel.IContainer 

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

    'Component overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer 
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Private WithEvents XrlblEmployeeID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblLastName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblFirstName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblTitleOfCourtesy As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblHireDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblAddress As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblRegion As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblHomePhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblExtension As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPhoto As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblNotes As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblReportsTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblAge As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    Private WithEvents XrtxtEmployeeID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinEmployeeID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtLastName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinLastName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtFirstName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinFirstName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinTitle As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtTitleOfCourtesy As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinTitleOfCourtesy As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtHireDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinHireDate As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtAddress As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinAddress As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCity As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtRegion As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinRegion As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPostalCode As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCountry As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtHomePhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinHomePhone As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtExtension As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinExtension As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPhoto As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPhoto As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtNotes As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinNotes As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtReportsTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinReportsTo As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtAge As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinAge As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    
    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim XrStyleInternal1 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim XrStyleInternal2 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrStyleInternal3 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrStyleInternal4 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrlblEmployeeID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblLastName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblFirstName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblTitle = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblTitleOfCourtesy = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblHireDate = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblAddress = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblCity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblRegion = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblPostalCode = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblCountry = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblHomePhone = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblExtension = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblPhoto = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblNotes = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblReportsTo = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblAge = New DevExpress.XtraReports.UI.XRLabel
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrtxtEmployeeID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinEmployeeID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtLastName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinLastName = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtFirstName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinFirstName = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtTitle = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinTitle = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtTitleOfCourtesy = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinTitleOfCourtesy = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtHireDate = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinHireDate = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtAddress = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinAddress = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCity = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtRegion = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinRegion = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtPostalCode = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinPostalCode = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCountry = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCountry = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtHomePhone = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinHomePhone = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtExtension = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinExtension = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtPhoto = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinPhoto = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtNotes = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinNotes = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtReportsTo = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinReportsTo = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtAge = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinAge = New DevExpress.XtraReports.UI.XRLine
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
        Me.XrlblReportHeader.Text = "Employees"
        Me.XrlblReportHeader.Tag = "ID_cap_Employeeses"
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
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblEmployeeID, Me.XrlblLastName, Me.XrlblFirstName, Me.XrlblTitle, Me.XrlblTitleOfCourtesy, Me.XrlblHireDate, Me.XrlblAddress, Me.XrlblCity, Me.XrlblRegion, Me.XrlblPostalCode, Me.XrlblCountry, Me.XrlblHomePhone, Me.XrlblExtension, Me.XrlblPhoto, Me.XrlblNotes, Me.XrlblReportsTo, Me.XrlblAge})
        Me.XrPageHeader.Height = CType("27", Integer)
        Me.XrPageHeader.Name = "XrPageHeader"
        Me.XrPageHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrPageHeader.ParentStyleUsing.UseBackColor = False
        '
        'XrlblEmployeeID
        '
        Me.XrlblEmployeeID.Location = New System.Drawing.Point(9, 3)
        Me.XrlblEmployeeID.Name = "XrlblEmployeeID"
        Me.XrlblEmployeeID.Size = New System.Drawing.Size(155, 19)
        Me.XrlblEmployeeID.Text = "#"
        Me.XrlblEmployeeID.Tag = "ID_cap_Employees_EmployeeID"
        Me.XrlblEmployeeID.ParentStyleUsing.UseFont = False
        Me.XrlblEmployeeID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblEmployeeID.ParentStyleUsing.UseForeColor = False
        Me.XrlblEmployeeID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblLastName
        '
        Me.XrlblLastName.Location = New System.Drawing.Point(171, 3)
        Me.XrlblLastName.Name = "XrlblLastName"
        Me.XrlblLastName.Size = New System.Drawing.Size(155, 19)
        Me.XrlblLastName.Text = "Last Name"
        Me.XrlblLastName.Tag = "ID_cap_Employees_LastName"
        Me.XrlblLastName.ParentStyleUsing.UseFont = False
        Me.XrlblLastName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblLastName.ParentStyleUsing.UseForeColor = False
        Me.XrlblLastName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblLastName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblFirstName
        '
        Me.XrlblFirstName.Location = New System.Drawing.Point(333, 3)
        Me.XrlblFirstName.Name = "XrlblFirstName"
        Me.XrlblFirstName.Size = New System.Drawing.Size(155, 19)
        Me.XrlblFirstName.Text = "First Name"
        Me.XrlblFirstName.Tag = "ID_cap_Employees_FirstName"
        Me.XrlblFirstName.ParentStyleUsing.UseFont = False
        Me.XrlblFirstName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblFirstName.ParentStyleUsing.UseForeColor = False
        Me.XrlblFirstName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblFirstName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblTitle
        '
        Me.XrlblTitle.Location = New System.Drawing.Point(494, 3)
        Me.XrlblTitle.Name = "XrlblTitle"
        Me.XrlblTitle.Size = New System.Drawing.Size(158, 19)
        Me.XrlblTitle.Text = "Title"
        Me.XrlblTitle.Tag = "ID_cap_Employees_Title"
        Me.XrlblTitle.ParentStyleUsing.UseFont = False
        Me.XrlblTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblTitle.ParentStyleUsing.UseForeColor = False
        Me.XrlblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblTitleOfCourtesy
        '
        Me.XrlblTitleOfCourtesy.Location = New System.Drawing.Point(659, 3)
        Me.XrlblTitleOfCourtesy.Name = "XrlblTitleOfCourtesy"
        Me.XrlblTitleOfCourtesy.Size = New System.Drawing.Size(158, 19)
        Me.XrlblTitleOfCourtesy.Text = "Title Of Courtesy"
        Me.XrlblTitleOfCourtesy.Tag = "ID_cap_Employees_TitleOfCourtesy"
        Me.XrlblTitleOfCourtesy.ParentStyleUsing.UseFont = False
        Me.XrlblTitleOfCourtesy.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblTitleOfCourtesy.ParentStyleUsing.UseForeColor = False
        Me.XrlblTitleOfCourtesy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblTitleOfCourtesy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblHireDate
        '
        Me.XrlblHireDate.Location = New System.Drawing.Point(824, 3)
        Me.XrlblHireDate.Name = "XrlblHireDate"
        Me.XrlblHireDate.Size = New System.Drawing.Size(131, 19)
        Me.XrlblHireDate.Text = "Hire Date"
        Me.XrlblHireDate.Tag = "ID_cap_Employees_HireDate"
        Me.XrlblHireDate.ParentStyleUsing.UseFont = False
        Me.XrlblHireDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblHireDate.ParentStyleUsing.UseForeColor = False
        Me.XrlblHireDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblHireDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblAddress
        '
        Me.XrlblAddress.Location = New System.Drawing.Point(961, 3)
        Me.XrlblAddress.Name = "XrlblAddress"
        Me.XrlblAddress.Size = New System.Drawing.Size(224, 19)
        Me.XrlblAddress.Text = "Address"
        Me.XrlblAddress.Tag = "ID_cap_Employees_Address"
        Me.XrlblAddress.ParentStyleUsing.UseFont = False
        Me.XrlblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblAddress.ParentStyleUsing.UseForeColor = False
        Me.XrlblAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblCity
        '
        Me.XrlblCity.Location = New System.Drawing.Point(1192, 3)
        Me.XrlblCity.Name = "XrlblCity"
        Me.XrlblCity.Size = New System.Drawing.Size(109, 19)
        Me.XrlblCity.Text = "City"
        Me.XrlblCity.Tag = "ID_cap_Employees_City"
        Me.XrlblCity.ParentStyleUsing.UseFont = False
        Me.XrlblCity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblCity.ParentStyleUsing.UseForeColor = False
        Me.XrlblCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblCity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblRegion
        '
        Me.XrlblRegion.Location = New System.Drawing.Point(1308, 3)
        Me.XrlblRegion.Name = "XrlblRegion"
        Me.XrlblRegion.Size = New System.Drawing.Size(115, 19)
        Me.XrlblRegion.Text = "Region"
        Me.XrlblRegion.Tag = "ID_cap_Employees_Region"
        Me.XrlblRegion.ParentStyleUsing.UseFont = False
        Me.XrlblRegion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblRegion.ParentStyleUsing.UseForeColor = False
        Me.XrlblRegion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblRegion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblPostalCode
        '
        Me.XrlblPostalCode.Location = New System.Drawing.Point(1429, 3)
        Me.XrlblPostalCode.Name = "XrlblPostalCode"
        Me.XrlblPostalCode.Size = New System.Drawing.Size(109, 19)
        Me.XrlblPostalCode.Text = "Postal Code"
        Me.XrlblPostalCode.Tag = "ID_cap_Employees_PostalCode"
        Me.XrlblPostalCode.ParentStyleUsing.UseFont = False
        Me.XrlblPostalCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblPostalCode.ParentStyleUsing.UseForeColor = False
        Me.XrlblPostalCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblPostalCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblCountry
        '
        Me.XrlblCountry.Location = New System.Drawing.Point(1545, 3)
        Me.XrlblCountry.Name = "XrlblCountry"
        Me.XrlblCountry.Size = New System.Drawing.Size(115, 19)
        Me.XrlblCountry.Text = "Country"
        Me.XrlblCountry.Tag = "ID_cap_Employees_Country"
        Me.XrlblCountry.ParentStyleUsing.UseFont = False
        Me.XrlblCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblCountry.ParentStyleUsing.UseForeColor = False
        Me.XrlblCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblCountry.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblHomePhone
        '
        Me.XrlblHomePhone.Location = New System.Drawing.Point(1667, 3)
        Me.XrlblHomePhone.Name = "XrlblHomePhone"
        Me.XrlblHomePhone.Size = New System.Drawing.Size(131, 19)
        Me.XrlblHomePhone.Text = "Home Phone"
        Me.XrlblHomePhone.Tag = "ID_cap_Employees_HomePhone"
        Me.XrlblHomePhone.ParentStyleUsing.UseFont = False
        Me.XrlblHomePhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblHomePhone.ParentStyleUsing.UseForeColor = False
        Me.XrlblHomePhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblHomePhone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblExtension
        '
        Me.XrlblExtension.Location = New System.Drawing.Point(1804, 3)
        Me.XrlblExtension.Name = "XrlblExtension"
        Me.XrlblExtension.Size = New System.Drawing.Size(131, 19)
        Me.XrlblExtension.Text = "Extension"
        Me.XrlblExtension.Tag = "ID_cap_Employees_Extension"
        Me.XrlblExtension.ParentStyleUsing.UseFont = False
        Me.XrlblExtension.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblExtension.ParentStyleUsing.UseForeColor = False
        Me.XrlblExtension.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblExtension.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblPhoto
        '
        Me.XrlblPhoto.Location = New System.Drawing.Point(1942, 3)
        Me.XrlblPhoto.Name = "XrlblPhoto"
        Me.XrlblPhoto.Size = New System.Drawing.Size(174, 19)
        Me.XrlblPhoto.Text = "Photo"
        Me.XrlblPhoto.Tag = "ID_cap_Employees_Photo"
        Me.XrlblPhoto.ParentStyleUsing.UseFont = False
        Me.XrlblPhoto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblPhoto.ParentStyleUsing.UseForeColor = False
        Me.XrlblPhoto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblPhoto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblNotes
        '
        Me.XrlblNotes.Location = New System.Drawing.Point(2123, 3)
        Me.XrlblNotes.Name = "XrlblNotes"
        Me.XrlblNotes.Size = New System.Drawing.Size(289, 19)
        Me.XrlblNotes.Text = "Notes"
        Me.XrlblNotes.Tag = "ID_cap_Employees_Notes"
        Me.XrlblNotes.ParentStyleUsing.UseFont = False
        Me.XrlblNotes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblNotes.ParentStyleUsing.UseForeColor = False
        Me.XrlblNotes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblNotes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblReportsTo
        '
        Me.XrlblReportsTo.Location = New System.Drawing.Point(2418, 3)
        Me.XrlblReportsTo.Name = "XrlblReportsTo"
        Me.XrlblReportsTo.Size = New System.Drawing.Size(289, 19)
        Me.XrlblReportsTo.Text = "Reports To"
        Me.XrlblReportsTo.Tag = "ID_cap_Employees_ReportsTo"
        Me.XrlblReportsTo.ParentStyleUsing.UseFont = False
        Me.XrlblReportsTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblReportsTo.ParentStyleUsing.UseForeColor = False
        Me.XrlblReportsTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblReportsTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblAge
        '
        Me.XrlblAge.Location = New System.Drawing.Point(2714, 3)
        Me.XrlblAge.Name = "XrlblAge"
        Me.XrlblAge.Size = New System.Drawing.Size(67, 19)
        Me.XrlblAge.Text = "Age"
        Me.XrlblAge.Tag = "ID_cap_Employees_Age"
        Me.XrlblAge.ParentStyleUsing.UseFont = False
        Me.XrlblAge.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblAge.ParentStyleUsing.UseForeColor = False
        Me.XrlblAge.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblAge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtEmployeeID, Me.XrlinEmployeeID, Me.XrtxtLastName, Me.XrlinLastName, Me.XrtxtFirstName, Me.XrlinFirstName, Me.XrtxtTitle, Me.XrlinTitle, Me.XrtxtTitleOfCourtesy, Me.XrlinTitleOfCourtesy, Me.XrtxtHireDate, Me.XrlinHireDate, Me.XrtxtAddress, Me.XrlinAddress, Me.XrtxtCity, Me.XrlinCity, Me.XrtxtRegion, Me.XrlinRegion, Me.XrtxtPostalCode, Me.XrlinPostalCode, Me.XrtxtCountry, Me.XrlinCountry, Me.XrtxtHomePhone, Me.XrlinHomePhone, Me.XrtxtExtension, Me.XrlinExtension, Me.XrtxtPhoto, Me.XrlinPhoto, Me.XrtxtNotes, Me.XrlinNotes, Me.XrtxtReportsTo, Me.XrlinReportsTo, Me.XrtxtAge, Me.XrlinAge})
        Me.XrDetail.Height = CType("24", Integer)
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtEmployeeID
        '
        Me.XrtxtEmployeeID.Location = New System.Drawing.Point(9, 0)
        Me.XrtxtEmployeeID.Name = "XrtxtEmployeeID"
        Me.XrtxtEmployeeID.Size = New System.Drawing.Size(155, 19)
        Me.XrtxtEmployeeID.Text = ""
        Me.XrtxtEmployeeID.Tag = "_EmployeeID"
        Me.XrtxtEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinEmployeeID
        '
        Me.XrlinEmployeeID.Location = New System.Drawing.Point(9, 19)
        Me.XrlinEmployeeID.Size = New System.Drawing.Size(155, 1)
        Me.XrlinEmployeeID.Name = "XrlinEmployeeID"
        Me.XrlinEmployeeID.LineWidth = 1
        '
        'XrtxtLastName
        '
        Me.XrtxtLastName.Location = New System.Drawing.Point(171, 0)
        Me.XrtxtLastName.Name = "XrtxtLastName"
        Me.XrtxtLastName.Size = New System.Drawing.Size(155, 19)
        Me.XrtxtLastName.Text = ""
        Me.XrtxtLastName.Tag = "_LastName"
        Me.XrtxtLastName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinLastName
        '
        Me.XrlinLastName.Location = New System.Drawing.Point(171, 19)
        Me.XrlinLastName.Size = New System.Drawing.Size(155, 1)
        Me.XrlinLastName.Name = "XrlinLastName"
        Me.XrlinLastName.LineWidth = 1
        '
        'XrtxtFirstName
        '
        Me.XrtxtFirstName.Location = New System.Drawing.Point(333, 0)
        Me.XrtxtFirstName.Name = "XrtxtFirstName"
        Me.XrtxtFirstName.Size = New System.Drawing.Size(155, 19)
        Me.XrtxtFirstName.Text = ""
        Me.XrtxtFirstName.Tag = "_FirstName"
        Me.XrtxtFirstName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinFirstName
        '
        Me.XrlinFirstName.Location = New System.Drawing.Point(333, 19)
        Me.XrlinFirstName.Size = New System.Drawing.Size(155, 1)
        Me.XrlinFirstName.Name = "XrlinFirstName"
        Me.XrlinFirstName.LineWidth = 1
        '
        'XrtxtTitle
        '
        Me.XrtxtTitle.Location = New System.Drawing.Point(494, 0)
        Me.XrtxtTitle.Name = "XrtxtTitle"
        Me.XrtxtTitle.Size = New System.Drawing.Size(158, 19)
        Me.XrtxtTitle.Text = ""
        Me.XrtxtTitle.Tag = "_Title"
        Me.XrtxtTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinTitle
        '
        Me.XrlinTitle.Location = New System.Drawing.Point(494, 19)
        Me.XrlinTitle.Size = New System.Drawing.Size(158, 1)
        Me.XrlinTitle.Name = "XrlinTitle"
        Me.XrlinTitle.LineWidth = 1
        '
        'XrtxtTitleOfCourtesy
        '
        Me.XrtxtTitleOfCourtesy.Location = New System.Drawing.Point(659, 0)
        Me.XrtxtTitleOfCourtesy.Name = "XrtxtTitleOfCourtesy"
        Me.XrtxtTitleOfCourtesy.Size = New System.Drawing.Size(158, 19)
        Me.XrtxtTitleOfCourtesy.Text = ""
        Me.XrtxtTitleOfCourtesy.Tag = "_TitleOfCourtesy"
        Me.XrtxtTitleOfCourtesy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinTitleOfCourtesy
        '
        Me.XrlinTitleOfCourtesy.Location = New System.Drawing.Point(659, 19)
        Me.XrlinTitleOfCourtesy.Size = New System.Drawing.Size(158, 1)
        Me.XrlinTitleOfCourtesy.Name = "XrlinTitleOfCourtesy"
        Me.XrlinTitleOfCourtesy.LineWidth = 1
        '
        'XrtxtHireDate
        '
        Me.XrtxtHireDate.Location = New System.Drawing.Point(824, 0)
        Me.XrtxtHireDate.Name = "XrtxtHireDate"
        Me.XrtxtHireDate.Size = New System.Drawing.Size(131, 19)
        Me.XrtxtHireDate.Text = ""
        Me.XrtxtHireDate.Tag = "_HireDate"
        Me.XrtxtHireDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinHireDate
        '
        Me.XrlinHireDate.Location = New System.Drawing.Point(824, 19)
        Me.XrlinHireDate.Size = New System.Drawing.Size(131, 1)
        Me.XrlinHireDate.Name = "XrlinHireDate"
        Me.XrlinHireDate.LineWidth = 1
        '
        'XrtxtAddress
        '
        Me.XrtxtAddress.Location = New System.Drawing.Point(961, 0)
        Me.XrtxtAddress.Name = "XrtxtAddress"
        Me.XrtxtAddress.Size = New System.Drawing.Size(224, 19)
        Me.XrtxtAddress.Text = ""
        Me.XrtxtAddress.Tag = "_Address"
        Me.XrtxtAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinAddress
        '
        Me.XrlinAddress.Location = New System.Drawing.Point(961, 19)
        Me.XrlinAddress.Size = New System.Drawing.Size(224, 1)
        Me.XrlinAddress.Name = "XrlinAddress"
        Me.XrlinAddress.LineWidth = 1
        '
        'XrtxtCity
        '
        Me.XrtxtCity.Location = New System.Drawing.Point(1192, 0)
        Me.XrtxtCity.Name = "XrtxtCity"
        Me.XrtxtCity.Size = New System.Drawing.Size(109, 19)
        Me.XrtxtCity.Text = ""
        Me.XrtxtCity.Tag = "_City"
        Me.XrtxtCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinCity
        '
        Me.XrlinCity.Location = New System.Drawing.Point(1192, 19)
        Me.XrlinCity.Size = New System.Drawing.Size(109, 1)
        Me.XrlinCity.Name = "XrlinCity"
        Me.XrlinCity.LineWidth = 1
        '
        'XrtxtRegion
        '
        Me.XrtxtRegion.Location = New System.Drawing.Point(1308, 0)
        Me.XrtxtRegion.Name = "XrtxtRegion"
        Me.XrtxtRegion.Size = New System.Drawing.Size(115, 19)
        Me.XrtxtRegion.Text = ""
        Me.XrtxtRegion.Tag = "_Region"
        Me.XrtxtRegion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinRegion
        '
        Me.XrlinRegion.Location = New System.Drawing.Point(1308, 19)
        Me.XrlinRegion.Size = New System.Drawing.Size(115, 1)
        Me.XrlinRegion.Name = "XrlinRegion"
        Me.XrlinRegion.LineWidth = 1
        '
        'XrtxtPostalCode
        '
        Me.XrtxtPostalCode.Location = New System.Drawing.Point(1429, 0)
        Me.XrtxtPostalCode.Name = "XrtxtPostalCode"
        Me.XrtxtPostalCode.Size = New System.Drawing.Size(109, 19)
        Me.XrtxtPostalCode.Text = ""
        Me.XrtxtPostalCode.Tag = "_PostalCode"
        Me.XrtxtPostalCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinPostalCode
        '
        Me.XrlinPostalCode.Location = New System.Drawing.Point(1429, 19)
        Me.XrlinPostalCode.Size = New System.Drawing.Size(109, 1)
        Me.XrlinPostalCode.Name = "XrlinPostalCode"
        Me.XrlinPostalCode.LineWidth = 1
        '
        'XrtxtCountry
        '
        Me.XrtxtCountry.Location = New System.Drawing.Point(1545, 0)
        Me.XrtxtCountry.Name = "XrtxtCountry"
        Me.XrtxtCountry.Size = New System.Drawing.Size(115, 19)
        Me.XrtxtCountry.Text = ""
        Me.XrtxtCountry.Tag = "_Country"
        Me.XrtxtCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinCountry
        '
        Me.XrlinCountry.Location = New System.Drawing.Point(1545, 19)
        Me.XrlinCountry.Size = New System.Drawing.Size(115, 1)
        Me.XrlinCountry.Name = "XrlinCountry"
        Me.XrlinCountry.LineWidth = 1
        '
        'XrtxtHomePhone
        '
        Me.XrtxtHomePhone.Location = New System.Drawing.Point(1667, 0)
        Me.XrtxtHomePhone.Name = "XrtxtHomePhone"
        Me.XrtxtHomePhone.Size = New System.Drawing.Size(131, 19)
        Me.XrtxtHomePhone.Text = ""
        Me.XrtxtHomePhone.Tag = "_HomePhone"
        Me.XrtxtHomePhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinHomePhone
        '
        Me.XrlinHomePhone.Location = New System.Drawing.Point(1667, 19)
        Me.XrlinHomePhone.Size = New System.Drawing.Size(131, 1)
        Me.XrlinHomePhone.Name = "XrlinHomePhone"
        Me.XrlinHomePhone.LineWidth = 1
        '
        'XrtxtExtension
        '
        Me.XrtxtExtension.Location = New System.Drawing.Point(1804, 0)
        Me.XrtxtExtension.Name = "XrtxtExtension"
        Me.XrtxtExtension.Size = New System.Drawing.Size(131, 19)
        Me.XrtxtExtension.Text = ""
        Me.XrtxtExtension.Tag = "_Extension"
        Me.XrtxtExtension.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinExtension
        '
        Me.XrlinExtension.Location = New System.Drawing.Point(1804, 19)
        Me.XrlinExtension.Size = New System.Drawing.Size(131, 1)
        Me.XrlinExtension.Name = "XrlinExtension"
        Me.XrlinExtension.LineWidth = 1
        '
        'XrtxtPhoto
        '
        Me.XrtxtPhoto.Location = New System.Drawing.Point(1942, 0)
        Me.XrtxtPhoto.Name = "XrtxtPhoto"
        Me.XrtxtPhoto.Size = New System.Drawing.Size(174, 19)
        Me.XrtxtPhoto.Text = ""
        Me.XrtxtPhoto.Tag = "_Photo"
        Me.XrtxtPhoto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinPhoto
        '
        Me.XrlinPhoto.Location = New System.Drawing.Point(1942, 19)
        Me.XrlinPhoto.Size = New System.Drawing.Size(174, 1)
        Me.XrlinPhoto.Name = "XrlinPhoto"
        Me.XrlinPhoto.LineWidth = 1
        '
        'XrtxtNotes
        '
        Me.XrtxtNotes.Location = New System.Drawing.Point(2123, 0)
        Me.XrtxtNotes.Name = "XrtxtNotes"
        Me.XrtxtNotes.Size = New System.Drawing.Size(289, 19)
        Me.XrtxtNotes.Text = ""
        Me.XrtxtNotes.Tag = "_Notes"
        Me.XrtxtNotes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinNotes
        '
        Me.XrlinNotes.Location = New System.Drawing.Point(2123, 19)
        Me.XrlinNotes.Size = New System.Drawing.Size(289, 1)
        Me.XrlinNotes.Name = "XrlinNotes"
        Me.XrlinNotes.LineWidth = 1
        '
        'XrtxtReportsTo
        '
        Me.XrtxtReportsTo.Location = New System.Drawing.Point(2418, 0)
        Me.XrtxtReportsTo.Name = "XrtxtReportsTo"
        Me.XrtxtReportsTo.Size = New System.Drawing.Size(289, 19)
        Me.XrtxtReportsTo.Text = ""
        Me.XrtxtReportsTo.Tag = "_ReportsTo"
        Me.XrtxtReportsTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinReportsTo
        '
        Me.XrlinReportsTo.Location = New System.Drawing.Point(2418, 19)
        Me.XrlinReportsTo.Size = New System.Drawing.Size(289, 1)
        Me.XrlinReportsTo.Name = "XrlinReportsTo"
        Me.XrlinReportsTo.LineWidth = 1
        '
        'XrtxtAge
        '
        Me.XrtxtAge.Location = New System.Drawing.Point(2714, 0)
        Me.XrtxtAge.Name = "XrtxtAge"
        Me.XrtxtAge.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtAge.Text = ""
        Me.XrtxtAge.Tag = "_Age"
        Me.XrtxtAge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlinAge
        '
        Me.XrlinAge.Location = New System.Drawing.Point(2714, 19)
        Me.XrlinAge.Size = New System.Drawing.Size(67, 1)
        Me.XrlinAge.Name = "XrlinAge"
        Me.XrlinAge.LineWidth = 1
        '
        'XrPageFooter
        '
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
        Me.XrPageFooter.Height = CType("24", Integer)
        Me.XrPageFooter.Name = "XrPageFooter"
        '
        'XrlblPrintDate_
        '
        Me.XrlblPrintDate_.Location = New System.Drawing.Point(2547, 6)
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
        Me.XrLine4.Size = New System.Drawing.Size(2787, 2)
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
        'rptEmployeeses
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", XrStyleInternal1)
        Me.StyleSheet.Add("Heading1", XrStyleInternal2)
        Me.StyleSheet.Add("Heading2", XrStyleInternal3)
        Me.StyleSheet.Add("Heading3", XrStyleInternal4)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
