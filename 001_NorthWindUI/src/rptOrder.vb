' Imports and overview: Defines a DevExpress report that prints one order's fields as
' caption/value rows, followed by a line-item sub-report. Each constructor path runs the base
' constructor and then InitializeComponent. That method creates every control, sizes and places
' it, adds controls to their bands, adds the bands to the report and registers four styles, all
' inside one BeginInit/EndInit pair. The labels refer to the Heading1 and Heading2 styles by name
' before those styles are added to the StyleSheet; both steps fall within that pair. Captions
' carry Tags of the form ID_cap_Order_<Field>, and value labels carry _<Field>. Value labels start
' with empty Text, and this class sets no data binding on them.
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils

''' <summary>
''' Report layout is built entirely in InitializeComponent: an empty report header, a page header
''' with the title between rules, a detail band of caption/value pairs plus the line-item
''' sub-report, a page footer, and an empty report footer.
''' </summary>
Public Class rptOrder
    Inherits XtraReportDerived
    ''' <summary>
    ''' Lets a designer-hosted container own the report, so disposing the container also disposes
    ''' this report.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' MyClass makes this call go to this class's own parameterless constructor, so the layout
        ' is fully built before the report is added to the container.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)

    End Sub

    ''' <summary>
    ''' Every instance passes through here, because the container overload chains to it.
    ''' </summary>
    Public Sub New()
        ' The base report is fully constructed before InitializeComponent adds bands and styles to
        ' it.
        MyBase.New()

        'This call is required by the Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call(s)

    End Sub

    'Overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Child components are released only on an explicit Dispose; the finalizer path, with
        ' disposing False, leaves them alone.
        If disposing Then
            ' InitializeComponent never assigns components, so it can still be Nothing here; the
            ' check skips the call in that case.
            If Not components Is Nothing Then
                ' Releases anything a designer placed in the container before the base report is
                ' disposed.
                components.Dispose()
            End If
        End If
        ' The base report is disposed on both paths, after its own components.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Height is set to 0 and the band holds no controls, so it takes no space.
    ''' </summary>
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' The band is 53 high and holds a 2-pixel rule at y 0, the 38-high title from y 3 to 41, and
    ''' two more rules at y 41 and y 45.
    ''' </summary>
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The title's Tag "ID_cap_Order" is the root that the detail captions extend, for example
    ''' ID_cap_Order_EmployeeID.
    ''' </summary>
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' This rule and the next one, 4 pixels apart, form a double rule under the title.
    ''' </summary>
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Sized to 473 and holds every per-order control, so one order fills one detail band.
    ''' </summary>
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Each field uses a trio of controls: a bold caption at x 3, a value at x 167 and a rule under
    ''' the value. Rows start about every 21 or 22 pixels; for EmployeeID the value spans y 3 to 22
    ''' (height 19), so its rule sits at y 22.
    ''' </summary>
    Private WithEvents XrlblEmployeeID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Every field rule is 160 wide and 1 thick, placed at the value's top plus 19; for ShipCity
    ''' that is 67 + 19 = 86.
    ''' </summary>
    Private WithEvents XrlinEmployeeID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtEmployeeID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Captions turn off the style font and set Arial 9.75 bold themselves; that is Normal's size,
    ''' with bold added.
    ''' </summary>
    Private WithEvents XrlblOrderDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinOrderDate As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Date and time values are centered, numbers such as OrderID and Freight are right-aligned,
    ''' and text fields are left-aligned.
    ''' </summary>
    Private WithEvents XrtxtOrderDate As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' From EmployeeID at y 3 to OrderTime at y 301, the 15 rows take 14 steps totalling 298
    ''' pixels.
    ''' </summary>
    Private WithEvents XrlblRequiredDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinRequiredDate As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtRequiredDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipCity As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipVia As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipVia As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipVia As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipRegion As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipRegion As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipRegion As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOrderID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinOrderID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtOrderID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The caption reads "Customer #", while the Tag keeps the field name CustomerID.
    ''' </summary>
    Private WithEvents XrlblCustomerID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCustomerID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCustomerID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShippedDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShippedDate As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShippedDate As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Freight's value is right-aligned, like OrderID.
    ''' </summary>
    Private WithEvents XrlblFreight As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinFreight As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtFreight As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipPostalCode As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipCountry As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipAddress As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipAddress As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipAddress As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' As the last row, its rule at y 320 leaves a 29-pixel gap before the Order Details rule at y
    ''' 349.
    ''' </summary>
    Private WithEvents XrlblOrderTime As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinOrderTime As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' OrderTime is centered like the date values, even though it sits apart from them at the
    ''' bottom.
    ''' </summary>
    Private WithEvents XrtxtOrderTime As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' This 667-wide rule and the "Order Details" caption both start at y 349, setting the line
    ''' items apart from the header fields above.
    ''' </summary>
    Private WithEvents XrlinOrderDetail_ As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Placed at y 376, just below the 26-high caption that starts at y 349.
    ''' </summary>
    Private WithEvents XrsrOrderDetail As DevExpress.XtraReports.UI.Subreport
    ''' <summary>
    ''' The caption takes its 14-point bold font from the Heading2 style rather than setting its
    ''' own.
    ''' </summary>
    Private WithEvents XrlblOrderDetail_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Added to the detail band, so it runs with each order.
    ''' </summary>
    Private WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak
    ''' <summary>
    ''' 24 high, with a full-width rule at the top and the page numbering and print-date labels
    ''' below it.
    ''' </summary>
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    ''' <summary>
    ''' It starts at x 667, where the 667-wide footer rule ends, and spans to x 901 in bold Arial
    ''' 8.5.
    ''' </summary>
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' At 667 wide and 2 thick, this footer rule matches the width of the Order Details rule.
    ''' </summary>
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The footer controls line up left to right: "Page" at x 0 to 42, this value at 42 to 78, "of"
    ''' at 78 to 96, and the page count at 96 to 126.
    ''' </summary>
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Like the page number, this has empty Text, Tag "_", regular Arial 8.5 and centered text.
    ''' </summary>
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' "Page" is right-aligned, so it ends flush against the page number that starts at x 42.
    ''' </summary>
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Like the report header, this band is empty and 0 high.
    ''' </summary>
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Normal As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim Heading1 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim Heading2 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim Heading3 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrlblEmployeeID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinEmployeeID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtEmployeeID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblOrderDate = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinOrderDate = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtOrderDate = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblRequiredDate = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinRequiredDate = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtRequiredDate = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblShipCity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinShipCity = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtShipCity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblShipName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinShipName = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtShipName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblShipVia = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinShipVia = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtShipVia = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblShipRegion = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinShipRegion = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtShipRegion = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblOrderID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinOrderID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtOrderID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblCustomerID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCustomerID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCustomerID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblShippedDate = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinShippedDate = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtShippedDate = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblFreight = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinFreight = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtFreight = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblShipPostalCode = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinShipPostalCode = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtShipPostalCode = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblShipCountry = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinShipCountry = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtShipCountry = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblShipAddress = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinShipAddress = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtShipAddress = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblOrderTime = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinOrderTime = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtOrderTime = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinOrderDetail_ = New DevExpress.XtraReports.UI.XRLine
        Me.XrsrOrderDetail = New DevExpress.XtraReports.UI.Subreport
        Me.XrlblOrderDetail_ = New DevExpress.XtraReports.UI.XRLabel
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
        Me.XrlblReportHeader.Text = "Order"
        Me.XrlblReportHeader.Tag = "ID_cap_Order"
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
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblEmployeeID, Me.XrlinEmployeeID, Me.XrtxtEmployeeID, Me.XrlblOrderDate, Me.XrlinOrderDate, Me.XrtxtOrderDate, Me.XrlblRequiredDate, Me.XrlinRequiredDate, Me.XrtxtRequiredDate, Me.XrlblShipCity, Me.XrlinShipCity, Me.XrtxtShipCity, Me.XrlblShipName, Me.XrlinShipName, Me.XrtxtShipName, Me.XrlblShipVia, Me.XrlinShipVia, Me.XrtxtShipVia, Me.XrlblShipRegion, Me.XrlinShipRegion, Me.XrtxtShipRegion, Me.XrlblOrderID, Me.XrlinOrderID, Me.XrtxtOrderID, Me.XrlblCustomerID, Me.XrlinCustomerID, Me.XrtxtCustomerID, Me.XrlblShippedDate, Me.XrlinShippedDate, Me.XrtxtShippedDate, Me.XrlblFreight, Me.XrlinFreight, Me.XrtxtFreight, Me.XrlblShipPostalCode, Me.XrlinShipPostalCode, Me.XrtxtShipPostalCode, Me.XrlblShipCountry, Me.XrlinShipCountry, Me.XrtxtShipCountry, Me.XrlblShipAddress, Me.XrlinShipAddress, Me.XrtxtShipAddress, Me.XrlblOrderTime, Me.XrlinOrderTime, Me.XrtxtOrderTime, Me.XrlinOrderDetail_, Me.XrsrOrderDetail, Me.XrlblOrderDetail_, Me.XrPageBreak1})
        Me.XrDetail.Height = CType("473", Integer)
        Me.XrDetail.Name = "XrDetail"
        '
        'XrlblEmployeeID
        '
        Me.XrlblEmployeeID.Location = New System.Drawing.Point(3, 3)
        Me.XrlblEmployeeID.Name = "XrlblEmployeeID"
        Me.XrlblEmployeeID.Size = New System.Drawing.Size(160, 19)
        Me.XrlblEmployeeID.Text = "Employee"
        Me.XrlblEmployeeID.Tag = "ID_cap_Order_EmployeeID"
        Me.XrlblEmployeeID.ParentStyleUsing.UseFont = False
        Me.XrlblEmployeeID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinEmployeeID
        '
        Me.XrlinEmployeeID.Location = New System.Drawing.Point(167, 22)
        Me.XrlinEmployeeID.Size = New System.Drawing.Size(160, 1)
        Me.XrlinEmployeeID.Name = "XrlinEmployeeID"
        Me.XrlinEmployeeID.LineWidth = 1
        '
        'XrtxtEmployeeID
        '
        Me.XrtxtEmployeeID.Location = New System.Drawing.Point(167, 3)
        Me.XrtxtEmployeeID.Name = "XrtxtEmployeeID"
        Me.XrtxtEmployeeID.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtEmployeeID.Text = ""
        Me.XrtxtEmployeeID.Tag = "_EmployeeID"
        Me.XrtxtEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblOrderDate
        '
        Me.XrlblOrderDate.Location = New System.Drawing.Point(3, 24)
        Me.XrlblOrderDate.Name = "XrlblOrderDate"
        Me.XrlblOrderDate.Size = New System.Drawing.Size(160, 19)
        Me.XrlblOrderDate.Text = "Order Date"
        Me.XrlblOrderDate.Tag = "ID_cap_Order_OrderDate"
        Me.XrlblOrderDate.ParentStyleUsing.UseFont = False
        Me.XrlblOrderDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinOrderDate
        '
        Me.XrlinOrderDate.Location = New System.Drawing.Point(167, 43)
        Me.XrlinOrderDate.Size = New System.Drawing.Size(160, 1)
        Me.XrlinOrderDate.Name = "XrlinOrderDate"
        Me.XrlinOrderDate.LineWidth = 1
        '
        'XrtxtOrderDate
        '
        Me.XrtxtOrderDate.Location = New System.Drawing.Point(167, 24)
        Me.XrtxtOrderDate.Name = "XrtxtOrderDate"
        Me.XrtxtOrderDate.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtOrderDate.Text = ""
        Me.XrtxtOrderDate.Tag = "_OrderDate"
        Me.XrtxtOrderDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblRequiredDate
        '
        Me.XrlblRequiredDate.Location = New System.Drawing.Point(3, 45)
        Me.XrlblRequiredDate.Name = "XrlblRequiredDate"
        Me.XrlblRequiredDate.Size = New System.Drawing.Size(160, 19)
        Me.XrlblRequiredDate.Text = "Required Date"
        Me.XrlblRequiredDate.Tag = "ID_cap_Order_RequiredDate"
        Me.XrlblRequiredDate.ParentStyleUsing.UseFont = False
        Me.XrlblRequiredDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinRequiredDate
        '
        Me.XrlinRequiredDate.Location = New System.Drawing.Point(167, 64)
        Me.XrlinRequiredDate.Size = New System.Drawing.Size(160, 1)
        Me.XrlinRequiredDate.Name = "XrlinRequiredDate"
        Me.XrlinRequiredDate.LineWidth = 1
        '
        'XrtxtRequiredDate
        '
        Me.XrtxtRequiredDate.Location = New System.Drawing.Point(167, 45)
        Me.XrtxtRequiredDate.Name = "XrtxtRequiredDate"
        Me.XrtxtRequiredDate.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtRequiredDate.Text = ""
        Me.XrtxtRequiredDate.Tag = "_RequiredDate"
        Me.XrtxtRequiredDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblShipCity
        '
        Me.XrlblShipCity.Location = New System.Drawing.Point(3, 67)
        Me.XrlblShipCity.Name = "XrlblShipCity"
        Me.XrlblShipCity.Size = New System.Drawing.Size(160, 19)
        Me.XrlblShipCity.Text = "Ship City"
        Me.XrlblShipCity.Tag = "ID_cap_Order_ShipCity"
        Me.XrlblShipCity.ParentStyleUsing.UseFont = False
        Me.XrlblShipCity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinShipCity
        '
        Me.XrlinShipCity.Location = New System.Drawing.Point(167, 86)
        Me.XrlinShipCity.Size = New System.Drawing.Size(160, 1)
        Me.XrlinShipCity.Name = "XrlinShipCity"
        Me.XrlinShipCity.LineWidth = 1
        '
        'XrtxtShipCity
        '
        Me.XrtxtShipCity.Location = New System.Drawing.Point(167, 67)
        Me.XrtxtShipCity.Name = "XrtxtShipCity"
        Me.XrtxtShipCity.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtShipCity.Text = ""
        Me.XrtxtShipCity.Tag = "_ShipCity"
        Me.XrtxtShipCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblShipName
        '
        Me.XrlblShipName.Location = New System.Drawing.Point(3, 88)
        Me.XrlblShipName.Name = "XrlblShipName"
        Me.XrlblShipName.Size = New System.Drawing.Size(160, 19)
        Me.XrlblShipName.Text = "Ship Name"
        Me.XrlblShipName.Tag = "ID_cap_Order_ShipName"
        Me.XrlblShipName.ParentStyleUsing.UseFont = False
        Me.XrlblShipName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinShipName
        '
        Me.XrlinShipName.Location = New System.Drawing.Point(167, 107)
        Me.XrlinShipName.Size = New System.Drawing.Size(160, 1)
        Me.XrlinShipName.Name = "XrlinShipName"
        Me.XrlinShipName.LineWidth = 1
        '
        'XrtxtShipName
        '
        Me.XrtxtShipName.Location = New System.Drawing.Point(167, 88)
        Me.XrtxtShipName.Name = "XrtxtShipName"
        Me.XrtxtShipName.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtShipName.Text = ""
        Me.XrtxtShipName.Tag = "_ShipName"
        Me.XrtxtShipName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblShipVia
        '
        Me.XrlblShipVia.Location = New System.Drawing.Point(3, 109)
        Me.XrlblShipVia.Name = "XrlblShipVia"
        Me.XrlblShipVia.Size = New System.Drawing.Size(160, 19)
        Me.XrlblShipVia.Text = "Ship Via"
        Me.XrlblShipVia.Tag = "ID_cap_Order_ShipVia"
        Me.XrlblShipVia.ParentStyleUsing.UseFont = False
        Me.XrlblShipVia.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinShipVia
        '
        Me.XrlinShipVia.Location = New System.Drawing.Point(167, 128)
        Me.XrlinShipVia.Size = New System.Drawing.Size(160, 1)
        Me.XrlinShipVia.Name = "XrlinShipVia"
        Me.XrlinShipVia.LineWidth = 1
        '
        'XrtxtShipVia
        '
        Me.XrtxtShipVia.Location = New System.Drawing.Point(167, 109)
        Me.XrtxtShipVia.Name = "XrtxtShipVia"
        Me.XrtxtShipVia.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtShipVia.Text = ""
        Me.XrtxtShipVia.Tag = "_ShipVia"
        Me.XrtxtShipVia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblShipRegion
        '
        Me.XrlblShipRegion.Location = New System.Drawing.Point(3, 131)
        Me.XrlblShipRegion.Name = "XrlblShipRegion"
        Me.XrlblShipRegion.Size = New System.Drawing.Size(160, 19)
        Me.XrlblShipRegion.Text = "Ship Region"
        Me.XrlblShipRegion.Tag = "ID_cap_Order_ShipRegion"
        Me.XrlblShipRegion.ParentStyleUsing.UseFont = False
        Me.XrlblShipRegion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinShipRegion
        '
        Me.XrlinShipRegion.Location = New System.Drawing.Point(167, 150)
        Me.XrlinShipRegion.Size = New System.Drawing.Size(160, 1)
        Me.XrlinShipRegion.Name = "XrlinShipRegion"
        Me.XrlinShipRegion.LineWidth = 1
        '
        'XrtxtShipRegion
        '
        Me.XrtxtShipRegion.Location = New System.Drawing.Point(167, 131)
        Me.XrtxtShipRegion.Name = "XrtxtShipRegion"
        Me.XrtxtShipRegion.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtShipRegion.Text = ""
        Me.XrtxtShipRegion.Tag = "_ShipRegion"
        Me.XrtxtShipRegion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblOrderID
        '
        Me.XrlblOrderID.Location = New System.Drawing.Point(3, 152)
        Me.XrlblOrderID.Name = "XrlblOrderID"
        Me.XrlblOrderID.Size = New System.Drawing.Size(160, 19)
        Me.XrlblOrderID.Text = "OrderID"
        Me.XrlblOrderID.Tag = "ID_cap_Order_OrderID"
        Me.XrlblOrderID.ParentStyleUsing.UseFont = False
        Me.XrlblOrderID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinOrderID
        '
        Me.XrlinOrderID.Location = New System.Drawing.Point(167, 171)
        Me.XrlinOrderID.Size = New System.Drawing.Size(160, 1)
        Me.XrlinOrderID.Name = "XrlinOrderID"
        Me.XrlinOrderID.LineWidth = 1
        '
        'XrtxtOrderID
        '
        Me.XrtxtOrderID.Location = New System.Drawing.Point(167, 152)
        Me.XrtxtOrderID.Name = "XrtxtOrderID"
        Me.XrtxtOrderID.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtOrderID.Text = ""
        Me.XrtxtOrderID.Tag = "_OrderID"
        Me.XrtxtOrderID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlblCustomerID
        '
        Me.XrlblCustomerID.Location = New System.Drawing.Point(3, 173)
        Me.XrlblCustomerID.Name = "XrlblCustomerID"
        Me.XrlblCustomerID.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCustomerID.Text = "Customer #"
        Me.XrlblCustomerID.Tag = "ID_cap_Order_CustomerID"
        Me.XrlblCustomerID.ParentStyleUsing.UseFont = False
        Me.XrlblCustomerID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinCustomerID
        '
        Me.XrlinCustomerID.Location = New System.Drawing.Point(167, 192)
        Me.XrlinCustomerID.Size = New System.Drawing.Size(160, 1)
        Me.XrlinCustomerID.Name = "XrlinCustomerID"
        Me.XrlinCustomerID.LineWidth = 1
        '
        'XrtxtCustomerID
        '
        Me.XrtxtCustomerID.Location = New System.Drawing.Point(167, 173)
        Me.XrtxtCustomerID.Name = "XrtxtCustomerID"
        Me.XrtxtCustomerID.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCustomerID.Text = ""
        Me.XrtxtCustomerID.Tag = "_CustomerID"
        Me.XrtxtCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblShippedDate
        '
        Me.XrlblShippedDate.Location = New System.Drawing.Point(3, 195)
        Me.XrlblShippedDate.Name = "XrlblShippedDate"
        Me.XrlblShippedDate.Size = New System.Drawing.Size(160, 19)
        Me.XrlblShippedDate.Text = "Shipped Date"
        Me.XrlblShippedDate.Tag = "ID_cap_Order_ShippedDate"
        Me.XrlblShippedDate.ParentStyleUsing.UseFont = False
        Me.XrlblShippedDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinShippedDate
        '
        Me.XrlinShippedDate.Location = New System.Drawing.Point(167, 214)
        Me.XrlinShippedDate.Size = New System.Drawing.Size(160, 1)
        Me.XrlinShippedDate.Name = "XrlinShippedDate"
        Me.XrlinShippedDate.LineWidth = 1
        '
        'XrtxtShippedDate
        '
        Me.XrtxtShippedDate.Location = New System.Drawing.Point(167, 195)
        Me.XrtxtShippedDate.Name = "XrtxtShippedDate"
        Me.XrtxtShippedDate.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtShippedDate.Text = ""
        Me.XrtxtShippedDate.Tag = "_ShippedDate"
        Me.XrtxtShippedDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblFreight
        '
        Me.XrlblFreight.Location = New System.Drawing.Point(3, 216)
        Me.XrlblFreight.Name = "XrlblFreight"
        Me.XrlblFreight.Size = New System.Drawing.Size(160, 19)
        Me.XrlblFreight.Text = "Freight"
        Me.XrlblFreight.Tag = "ID_cap_Order_Freight"
        Me.XrlblFreight.ParentStyleUsing.UseFont = False
        Me.XrlblFreight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinFreight
        '
        Me.XrlinFreight.Location = New System.Drawing.Point(167, 235)
        Me.XrlinFreight.Size = New System.Drawing.Size(160, 1)
        Me.XrlinFreight.Name = "XrlinFreight"
        Me.XrlinFreight.LineWidth = 1
        '
        'XrtxtFreight
        '
        Me.XrtxtFreight.Location = New System.Drawing.Point(167, 216)
        Me.XrtxtFreight.Name = "XrtxtFreight"
        Me.XrtxtFreight.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtFreight.Text = ""
        Me.XrtxtFreight.Tag = "_Freight"
        Me.XrtxtFreight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlblShipPostalCode
        '
        Me.XrlblShipPostalCode.Location = New System.Drawing.Point(3, 237)
        Me.XrlblShipPostalCode.Name = "XrlblShipPostalCode"
        Me.XrlblShipPostalCode.Size = New System.Drawing.Size(160, 19)
        Me.XrlblShipPostalCode.Text = "Ship Postal Code"
        Me.XrlblShipPostalCode.Tag = "ID_cap_Order_ShipPostalCode"
        Me.XrlblShipPostalCode.ParentStyleUsing.UseFont = False
        Me.XrlblShipPostalCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinShipPostalCode
        '
        Me.XrlinShipPostalCode.Location = New System.Drawing.Point(167, 256)
        Me.XrlinShipPostalCode.Size = New System.Drawing.Size(160, 1)
        Me.XrlinShipPostalCode.Name = "XrlinShipPostalCode"
        Me.XrlinShipPostalCode.LineWidth = 1
        '
        'XrtxtShipPostalCode
        '
        Me.XrtxtShipPostalCode.Location = New System.Drawing.Point(167, 237)
        Me.XrtxtShipPostalCode.Name = "XrtxtShipPostalCode"
        Me.XrtxtShipPostalCode.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtShipPostalCode.Text = ""
        Me.XrtxtShipPostalCode.Tag = "_ShipPostalCode"
        Me.XrtxtShipPostalCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblShipCountry
        '
        Me.XrlblShipCountry.Location = New System.Drawing.Point(3, 259)
        Me.XrlblShipCountry.Name = "XrlblShipCountry"
        Me.XrlblShipCountry.Size = New System.Drawing.Size(160, 19)
        Me.XrlblShipCountry.Text = "Ship Country"
        Me.XrlblShipCountry.Tag = "ID_cap_Order_ShipCountry"
        Me.XrlblShipCountry.ParentStyleUsing.UseFont = False
        Me.XrlblShipCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinShipCountry
        '
        Me.XrlinShipCountry.Location = New System.Drawing.Point(167, 278)
        Me.XrlinShipCountry.Size = New System.Drawing.Size(160, 1)
        Me.XrlinShipCountry.Name = "XrlinShipCountry"
        Me.XrlinShipCountry.LineWidth = 1
        '
        'XrtxtShipCountry
        '
        Me.XrtxtShipCountry.Location = New System.Drawing.Point(167, 259)
        Me.XrtxtShipCountry.Name = "XrtxtShipCountry"
        Me.XrtxtShipCountry.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtShipCountry.Text = ""
        Me.XrtxtShipCountry.Tag = "_ShipCountry"
        Me.XrtxtShipCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblShipAddress
        '
        Me.XrlblShipAddress.Location = New System.Drawing.Point(3, 280)
        Me.XrlblShipAddress.Name = "XrlblShipAddress"
        Me.XrlblShipAddress.Size = New System.Drawing.Size(160, 19)
        Me.XrlblShipAddress.Text = "Ship Address"
        Me.XrlblShipAddress.Tag = "ID_cap_Order_ShipAddress"
        Me.XrlblShipAddress.ParentStyleUsing.UseFont = False
        Me.XrlblShipAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinShipAddress
        '
        Me.XrlinShipAddress.Location = New System.Drawing.Point(167, 299)
        Me.XrlinShipAddress.Size = New System.Drawing.Size(160, 1)
        Me.XrlinShipAddress.Name = "XrlinShipAddress"
        Me.XrlinShipAddress.LineWidth = 1
        '
        'XrtxtShipAddress
        '
        Me.XrtxtShipAddress.Location = New System.Drawing.Point(167, 280)
        Me.XrtxtShipAddress.Name = "XrtxtShipAddress"
        Me.XrtxtShipAddress.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtShipAddress.Text = ""
        Me.XrtxtShipAddress.Tag = "_ShipAddress"
        Me.XrtxtShipAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblOrderTime
        '
        Me.XrlblOrderTime.Location = New System.Drawing.Point(3, 301)
        Me.XrlblOrderTime.Name = "XrlblOrderTime"
        Me.XrlblOrderTime.Size = New System.Drawing.Size(160, 19)
        Me.XrlblOrderTime.Text = "Order Time"
        Me.XrlblOrderTime.Tag = "ID_cap_Order_OrderTime"
        Me.XrlblOrderTime.ParentStyleUsing.UseFont = False
        Me.XrlblOrderTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinOrderTime
        '
        Me.XrlinOrderTime.Location = New System.Drawing.Point(167, 320)
        Me.XrlinOrderTime.Size = New System.Drawing.Size(160, 1)
        Me.XrlinOrderTime.Name = "XrlinOrderTime"
        Me.XrlinOrderTime.LineWidth = 1
        '
        'XrtxtOrderTime
        '
        Me.XrtxtOrderTime.Location = New System.Drawing.Point(167, 301)
        Me.XrtxtOrderTime.Name = "XrtxtOrderTime"
        Me.XrtxtOrderTime.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtOrderTime.Text = ""
        Me.XrtxtOrderTime.Tag = "_OrderTime"
        Me.XrtxtOrderTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlinOrderDetail_
        '
        Me.XrlinOrderDetail_.Location = New System.Drawing.Point(3, 349)
        Me.XrlinOrderDetail_.Size = New System.Drawing.Size(667, 1)
        Me.XrlinOrderDetail_.Name = "XrlinOrderDetail_"
        Me.XrlinOrderDetail_.LineWidth = 1
        '
        'XrsrOrderDetail
        '
        Me.XrsrOrderDetail.Location = New System.Drawing.Point(3, 376)
        Me.XrsrOrderDetail.Name = "XrsrOrderDetail"
        Me.XrsrOrderDetail.Tag = ""
        '
        'XrlblOrderDetail_
        '
        Me.XrlblOrderDetail_.Location = New System.Drawing.Point(3, 349)
        Me.XrlblOrderDetail_.Name = "XrlblOrderDetail_"
        Me.XrlblOrderDetail_.Size = New System.Drawing.Size(161, 26)
        Me.XrlblOrderDetail_.Text = "Order Details"
        Me.XrlblOrderDetail_.Tag = "ID_cap_OrderDetails"
        Me.XrlblOrderDetail_.StyleName = "Heading2"
        '
        'XrPageBreak1
        '
        Me.XrPageBreak1.Location = New System.Drawing.Point(9, 503)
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
        'rptOrder
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", Normal)
        Me.StyleSheet.Add("Heading1", Heading1)
        Me.StyleSheet.Add("Heading2", Heading2)
        Me.StyleSheet.Add("Heading3", Heading3)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
