' Lays out an orders listing as a partial report class on XtraReportDerived, with every position
' and style fixed when the report is constructed. InitializeComponent creates the controls inside
' BeginInit and EndInit, sets each one, and then attaches the five bands and four named styles
' before EndInit. Fifteen columns run across the page header and the detail band in the same
' left-to-right order, with gaps of 6 or 7 between them. Each caption's Tag is ID_cap_Order_ plus
' a field name, and the matching value label's Tag holds the same field name after an underscore.
Imports NorthWind
Imports VelreLor.UserInterface.Layout11
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraEditors
Imports VelreLor.BusinessObject11
Imports VelreLor.Configuration11
Imports VelreLor.Windows11
Imports System.Windows.Forms
Partial Public Class rptOrders
    Inherits XtraReportDerived
#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Builds a wide orders report entirely in code: the parameterless constructor runs
    ''' InitializeComponent, which creates every band and control, places them at fixed
    ''' coordinates and registers the Normal and Heading1 to Heading3 styles. The report header
    ''' prints a title between double rules, the gray page header repeats column captions on
    ''' each page, the detail band prints one underlined row per record, and the page footer
    ''' shows page numbering. Each column's caption, value label and underline share one X and
    ''' width, so moving a column means changing all three. No data binding is set here; value
    ''' labels start empty and carry a field Tag.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' Chaining to New() builds the whole layout before the report is added to the
        ' container.
        Me.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    ''' <summary>
    ''' Every band and control field is Nothing until InitializeComponent runs, so any added
    ''' setup must come after that call.
    ''' </summary>
    Public Sub New()
        ' The base constructor runs before InitializeComponent, so the inherited Bands and
        ' StyleSheet collections exist when the layout code fills them.
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    'Required by the Windows.Forms Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows.Forms Form Designer
    'It can be modified using the Windows.Forms Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose; a finalizer call, with
        ' disposing False, skips them and goes straight to the base.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs on both paths, after this class has released its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub
#End Region

    ''' <summary>
    ''' Report header, 53 high: a 2-wide rule at Y 0, the 38-high Heading1 title from Y 3 to 41,
    ''' then rules at Y 41 and 45 that print as a double line under the title.
    ''' </summary>
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' The top rule, the title and both lower rules all start at X 3 and are 400 wide, so the
    ''' header spans 3 to 403 while the table below reaches 2481.
    ''' </summary>
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Heading1 resolves to the 16-point bold Arial style registered at the end of
    ''' InitializeComponent, and the Tag ID_cap_Orders follows the same pattern as the column
    ''' captions.
    ''' </summary>
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' This rule covers Y 41 to 43, directly under the title's bottom edge at 3 + 38 = 41.
    ''' </summary>
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Starting at 45 leaves a gap of 2 after the rule above, and ending at 47 leaves 6 of the
    ''' 53-high band empty below it.
    ''' </summary>
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Page header, 27 high with a gray 105,105,105 background; UseBackColor False keeps the
    ''' band's own color instead of the style's.
    ''' </summary>
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Captions turn off the inherited font and color so they print bold, white and centered on
    ''' the gray band.
    ''' </summary>
    Private WithEvents XrlblOrderID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' At 336 wide this is the broadest column, spanning 126 to 462, and its caption reads Employee
    ''' while the tag keeps EmployeeID.
    ''' </summary>
    Private WithEvents XrlblEmployeeID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCustomerID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOrderDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblRequiredDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShippedDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipVia As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipRegion As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Freight spans 1773 to 1927, and its caption is centered like all the others even though its
    ''' value below aligns right.
    ''' </summary>
    Private WithEvents XrlblFreight As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblShipAddress As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The last caption runs from 2414 to 2481, the right edge of the table that the print date is
    ''' aligned against.
    ''' </summary>
    Private WithEvents XrlblOrderTime As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Detail band, 24 high, printed once per row: each value label fills Y 0 to 19 and its
    ''' 1-wide underline sits at Y 19, leaving a small gap before the next row.
    ''' </summary>
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Value labels start with empty Text; numbers such as this ID and Freight align right,
    ''' dates and time are centered, and text aligns left.
    ''' </summary>
    Private WithEvents XrtxtOrderID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Each underline copies its label's X and width exactly, here 9 and 110, so resizing a column
    ''' in only one place leaves its rule misaligned.
    ''' </summary>
    Private WithEvents XrlinOrderID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtEmployeeID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinEmployeeID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCustomerID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCustomerID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtOrderDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinOrderDate As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtRequiredDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinRequiredDate As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShippedDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShippedDate As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipCity As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipVia As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipVia As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipRegion As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipRegion As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Freight and the order ID are the two right-aligned values, so their digits line up at each
    ''' column's right edge, 1927 here.
    ''' </summary>
    Private WithEvents XrtxtFreight As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinFreight As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipPostalCode As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipCountry As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtShipAddress As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinShipAddress As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The order time value ends at 2414 + 67 = 2481, with the right-most underline of the detail
    ''' band below it.
    ''' </summary>
    Private WithEvents XrtxtOrderTime As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinOrderTime As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Page footer: Page, the page number, of and the page count run left to right from X 0 to
    ''' 126, under a 2-wide rule 2487 long across the table.
    ''' </summary>
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    ''' <summary>
    ''' Ends at 2247 + 234 = 2481, the same right edge as the last column at 2414 + 67, so the
    ''' print date lines up with the table.
    ''' </summary>
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The footer rule starts at X 0 and runs 2487 long, so it extends 6 past the table's right
    ''' edge at 2481 and 9 before the first column at 9.
    ''' </summary>
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The page number label fills 42 to 78, right after the Page caption's 0 to 42, and it starts
    ''' with empty Text and a Tag of a lone underscore, as the page count label does.
    ''' </summary>
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The of caption fills 78 to 96, between the page number and the page count, which then runs
    ''' 96 to 126.
    ''' </summary>
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The Page caption is right-aligned so that its word sits against the number label that starts
    ''' at 42.
    ''' </summary>
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The report footer has no controls and height 0, so it adds nothing after the last row.
    ''' </summary>
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand

    'NOTE: The following procedure is required by the Windows.Forms Form Designer
    'It can be modified using the Windows.Forms Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim XrControlStyle1 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle2 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle3 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle4 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrlblOrderID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblEmployeeID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblCustomerID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblOrderDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblRequiredDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblShippedDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblShipCity = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblShipName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblShipVia = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblShipRegion = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblFreight = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblShipPostalCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblShipCountry = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblShipAddress = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblOrderTime = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrtxtOrderID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinOrderID = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtEmployeeID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinEmployeeID = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtCustomerID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinCustomerID = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtOrderDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinOrderDate = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtRequiredDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinRequiredDate = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtShippedDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinShippedDate = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtShipCity = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinShipCity = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtShipName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinShipName = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtShipVia = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinShipVia = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtShipRegion = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinShipRegion = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtFreight = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinFreight = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtShipPostalCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinShipPostalCode = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtShipCountry = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinShipCountry = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtShipAddress = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinShipAddress = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtOrderTime = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinOrderTime = New DevExpress.XtraReports.UI.XRLine()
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
        Me.XrlblReportHeader.Text = "Orders"
        Me.XrlblReportHeader.Tag = "ID_cap_Orders"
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
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblOrderID, Me.XrlblEmployeeID, Me.XrlblCustomerID, Me.XrlblOrderDate, Me.XrlblRequiredDate, Me.XrlblShippedDate, Me.XrlblShipCity, Me.XrlblShipName, Me.XrlblShipVia, Me.XrlblShipRegion, Me.XrlblFreight, Me.XrlblShipPostalCode, Me.XrlblShipCountry, Me.XrlblShipAddress, Me.XrlblOrderTime})
        Me.XrPageHeader.Height = CType("27", Integer)
        Me.XrPageHeader.Name = "XrPageHeader"
        Me.XrPageHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrPageHeader.ParentStyleUsing.UseBackColor = False
        '
        'XrlblOrderID
        '
        Me.XrlblOrderID.Location = New System.Drawing.Point(9, 3)
        Me.XrlblOrderID.Name = "XrlblOrderID"
        Me.XrlblOrderID.Size = New System.Drawing.Size(110, 19)
        Me.XrlblOrderID.Text = "OrderID"
        Me.XrlblOrderID.Tag = "ID_cap_Order_OrderID"
        Me.XrlblOrderID.ParentStyleUsing.UseFont = False
        Me.XrlblOrderID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblOrderID.ParentStyleUsing.UseForeColor = False
        Me.XrlblOrderID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblOrderID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblEmployeeID
        '
        Me.XrlblEmployeeID.Location = New System.Drawing.Point(126, 3)
        Me.XrlblEmployeeID.Name = "XrlblEmployeeID"
        Me.XrlblEmployeeID.Size = New System.Drawing.Size(336, 19)
        Me.XrlblEmployeeID.Text = "Employee"
        Me.XrlblEmployeeID.Tag = "ID_cap_Order_EmployeeID"
        Me.XrlblEmployeeID.ParentStyleUsing.UseFont = False
        Me.XrlblEmployeeID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblEmployeeID.ParentStyleUsing.UseForeColor = False
        Me.XrlblEmployeeID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblCustomerID
        '
        Me.XrlblCustomerID.Location = New System.Drawing.Point(469, 3)
        Me.XrlblCustomerID.Name = "XrlblCustomerID"
        Me.XrlblCustomerID.Size = New System.Drawing.Size(246, 19)
        Me.XrlblCustomerID.Text = "Customer #"
        Me.XrlblCustomerID.Tag = "ID_cap_Order_CustomerID"
        Me.XrlblCustomerID.ParentStyleUsing.UseFont = False
        Me.XrlblCustomerID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblCustomerID.ParentStyleUsing.UseForeColor = False
        Me.XrlblCustomerID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblOrderDate
        '
        Me.XrlblOrderDate.Location = New System.Drawing.Point(721, 3)
        Me.XrlblOrderDate.Name = "XrlblOrderDate"
        Me.XrlblOrderDate.Size = New System.Drawing.Size(110, 19)
        Me.XrlblOrderDate.Text = "Order Date"
        Me.XrlblOrderDate.Tag = "ID_cap_Order_OrderDate"
        Me.XrlblOrderDate.ParentStyleUsing.UseFont = False
        Me.XrlblOrderDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblOrderDate.ParentStyleUsing.UseForeColor = False
        Me.XrlblOrderDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblOrderDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblRequiredDate
        '
        Me.XrlblRequiredDate.Location = New System.Drawing.Point(838, 3)
        Me.XrlblRequiredDate.Name = "XrlblRequiredDate"
        Me.XrlblRequiredDate.Size = New System.Drawing.Size(182, 19)
        Me.XrlblRequiredDate.Text = "Required Date"
        Me.XrlblRequiredDate.Tag = "ID_cap_Order_RequiredDate"
        Me.XrlblRequiredDate.ParentStyleUsing.UseFont = False
        Me.XrlblRequiredDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblRequiredDate.ParentStyleUsing.UseForeColor = False
        Me.XrlblRequiredDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblRequiredDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblShippedDate
        '
        Me.XrlblShippedDate.Location = New System.Drawing.Point(1027, 3)
        Me.XrlblShippedDate.Name = "XrlblShippedDate"
        Me.XrlblShippedDate.Size = New System.Drawing.Size(148, 19)
        Me.XrlblShippedDate.Text = "Shipped Date"
        Me.XrlblShippedDate.Tag = "ID_cap_Order_ShippedDate"
        Me.XrlblShippedDate.ParentStyleUsing.UseFont = False
        Me.XrlblShippedDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblShippedDate.ParentStyleUsing.UseForeColor = False
        Me.XrlblShippedDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblShippedDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblShipCity
        '
        Me.XrlblShipCity.Location = New System.Drawing.Point(1181, 3)
        Me.XrlblShipCity.Name = "XrlblShipCity"
        Me.XrlblShipCity.Size = New System.Drawing.Size(139, 19)
        Me.XrlblShipCity.Text = "Ship City"
        Me.XrlblShipCity.Tag = "ID_cap_Order_ShipCity"
        Me.XrlblShipCity.ParentStyleUsing.UseFont = False
        Me.XrlblShipCity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblShipCity.ParentStyleUsing.UseForeColor = False
        Me.XrlblShipCity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblShipCity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblShipName
        '
        Me.XrlblShipName.Location = New System.Drawing.Point(1327, 3)
        Me.XrlblShipName.Name = "XrlblShipName"
        Me.XrlblShipName.Size = New System.Drawing.Size(139, 19)
        Me.XrlblShipName.Text = "Ship Name"
        Me.XrlblShipName.Tag = "ID_cap_Order_ShipName"
        Me.XrlblShipName.ParentStyleUsing.UseFont = False
        Me.XrlblShipName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblShipName.ParentStyleUsing.UseForeColor = False
        Me.XrlblShipName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblShipName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblShipVia
        '
        Me.XrlblShipVia.Location = New System.Drawing.Point(1473, 3)
        Me.XrlblShipVia.Name = "XrlblShipVia"
        Me.XrlblShipVia.Size = New System.Drawing.Size(148, 19)
        Me.XrlblShipVia.Text = "Ship Via"
        Me.XrlblShipVia.Tag = "ID_cap_Order_ShipVia"
        Me.XrlblShipVia.ParentStyleUsing.UseFont = False
        Me.XrlblShipVia.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblShipVia.ParentStyleUsing.UseForeColor = False
        Me.XrlblShipVia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblShipVia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblShipRegion
        '
        Me.XrlblShipRegion.Location = New System.Drawing.Point(1627, 3)
        Me.XrlblShipRegion.Name = "XrlblShipRegion"
        Me.XrlblShipRegion.Size = New System.Drawing.Size(139, 19)
        Me.XrlblShipRegion.Text = "Ship Region"
        Me.XrlblShipRegion.Tag = "ID_cap_Order_ShipRegion"
        Me.XrlblShipRegion.ParentStyleUsing.UseFont = False
        Me.XrlblShipRegion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblShipRegion.ParentStyleUsing.UseForeColor = False
        Me.XrlblShipRegion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblShipRegion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblFreight
        '
        Me.XrlblFreight.Location = New System.Drawing.Point(1773, 3)
        Me.XrlblFreight.Name = "XrlblFreight"
        Me.XrlblFreight.Size = New System.Drawing.Size(154, 19)
        Me.XrlblFreight.Text = "Freight"
        Me.XrlblFreight.Tag = "ID_cap_Order_Freight"
        Me.XrlblFreight.ParentStyleUsing.UseFont = False
        Me.XrlblFreight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblFreight.ParentStyleUsing.UseForeColor = False
        Me.XrlblFreight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblFreight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblShipPostalCode
        '
        Me.XrlblShipPostalCode.Location = New System.Drawing.Point(1934, 3)
        Me.XrlblShipPostalCode.Name = "XrlblShipPostalCode"
        Me.XrlblShipPostalCode.Size = New System.Drawing.Size(104, 19)
        Me.XrlblShipPostalCode.Text = "Ship Postal Code"
        Me.XrlblShipPostalCode.Tag = "ID_cap_Order_ShipPostalCode"
        Me.XrlblShipPostalCode.ParentStyleUsing.UseFont = False
        Me.XrlblShipPostalCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblShipPostalCode.ParentStyleUsing.UseForeColor = False
        Me.XrlblShipPostalCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblShipPostalCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblShipCountry
        '
        Me.XrlblShipCountry.Location = New System.Drawing.Point(2044, 3)
        Me.XrlblShipCountry.Name = "XrlblShipCountry"
        Me.XrlblShipCountry.Size = New System.Drawing.Size(104, 19)
        Me.XrlblShipCountry.Text = "Ship Country"
        Me.XrlblShipCountry.Tag = "ID_cap_Order_ShipCountry"
        Me.XrlblShipCountry.ParentStyleUsing.UseFont = False
        Me.XrlblShipCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblShipCountry.ParentStyleUsing.UseForeColor = False
        Me.XrlblShipCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblShipCountry.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblShipAddress
        '
        Me.XrlblShipAddress.Location = New System.Drawing.Point(2155, 3)
        Me.XrlblShipAddress.Name = "XrlblShipAddress"
        Me.XrlblShipAddress.Size = New System.Drawing.Size(252, 19)
        Me.XrlblShipAddress.Text = "Ship Address"
        Me.XrlblShipAddress.Tag = "ID_cap_Order_ShipAddress"
        Me.XrlblShipAddress.ParentStyleUsing.UseFont = False
        Me.XrlblShipAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblShipAddress.ParentStyleUsing.UseForeColor = False
        Me.XrlblShipAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblShipAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblOrderTime
        '
        Me.XrlblOrderTime.Location = New System.Drawing.Point(2414, 3)
        Me.XrlblOrderTime.Name = "XrlblOrderTime"
        Me.XrlblOrderTime.Size = New System.Drawing.Size(67, 19)
        Me.XrlblOrderTime.Text = "Order Time"
        Me.XrlblOrderTime.Tag = "ID_cap_Order_OrderTime"
        Me.XrlblOrderTime.ParentStyleUsing.UseFont = False
        Me.XrlblOrderTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblOrderTime.ParentStyleUsing.UseForeColor = False
        Me.XrlblOrderTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblOrderTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtOrderID, Me.XrlinOrderID, Me.XrtxtEmployeeID, Me.XrlinEmployeeID, Me.XrtxtCustomerID, Me.XrlinCustomerID, Me.XrtxtOrderDate, Me.XrlinOrderDate, Me.XrtxtRequiredDate, Me.XrlinRequiredDate, Me.XrtxtShippedDate, Me.XrlinShippedDate, Me.XrtxtShipCity, Me.XrlinShipCity, Me.XrtxtShipName, Me.XrlinShipName, Me.XrtxtShipVia, Me.XrlinShipVia, Me.XrtxtShipRegion, Me.XrlinShipRegion, Me.XrtxtFreight, Me.XrlinFreight, Me.XrtxtShipPostalCode, Me.XrlinShipPostalCode, Me.XrtxtShipCountry, Me.XrlinShipCountry, Me.XrtxtShipAddress, Me.XrlinShipAddress, Me.XrtxtOrderTime, Me.XrlinOrderTime})
        Me.XrDetail.Height = CType("24", Integer)
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtOrderID
        '
        Me.XrtxtOrderID.Location = New System.Drawing.Point(9, 0)
        Me.XrtxtOrderID.Name = "XrtxtOrderID"
        Me.XrtxtOrderID.Size = New System.Drawing.Size(110, 19)
        Me.XrtxtOrderID.Text = ""
        Me.XrtxtOrderID.Tag = "_OrderID"
        Me.XrtxtOrderID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinOrderID
        '
        Me.XrlinOrderID.Location = New System.Drawing.Point(9, 19)
        Me.XrlinOrderID.Size = New System.Drawing.Size(110, 1)
        Me.XrlinOrderID.Name = "XrlinOrderID"
        Me.XrlinOrderID.LineWidth = 1
        '
        'XrtxtEmployeeID
        '
        Me.XrtxtEmployeeID.Location = New System.Drawing.Point(126, 0)
        Me.XrtxtEmployeeID.Name = "XrtxtEmployeeID"
        Me.XrtxtEmployeeID.Size = New System.Drawing.Size(336, 19)
        Me.XrtxtEmployeeID.Text = ""
        Me.XrtxtEmployeeID.Tag = "_EmployeeID"
        Me.XrtxtEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinEmployeeID
        '
        Me.XrlinEmployeeID.Location = New System.Drawing.Point(126, 19)
        Me.XrlinEmployeeID.Size = New System.Drawing.Size(336, 1)
        Me.XrlinEmployeeID.Name = "XrlinEmployeeID"
        Me.XrlinEmployeeID.LineWidth = 1
        '
        'XrtxtCustomerID
        '
        Me.XrtxtCustomerID.Location = New System.Drawing.Point(469, 0)
        Me.XrtxtCustomerID.Name = "XrtxtCustomerID"
        Me.XrtxtCustomerID.Size = New System.Drawing.Size(246, 19)
        Me.XrtxtCustomerID.Text = ""
        Me.XrtxtCustomerID.Tag = "_CustomerID"
        Me.XrtxtCustomerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinCustomerID
        '
        Me.XrlinCustomerID.Location = New System.Drawing.Point(469, 19)
        Me.XrlinCustomerID.Size = New System.Drawing.Size(246, 1)
        Me.XrlinCustomerID.Name = "XrlinCustomerID"
        Me.XrlinCustomerID.LineWidth = 1
        '
        'XrtxtOrderDate
        '
        Me.XrtxtOrderDate.Location = New System.Drawing.Point(721, 0)
        Me.XrtxtOrderDate.Name = "XrtxtOrderDate"
        Me.XrtxtOrderDate.Size = New System.Drawing.Size(110, 19)
        Me.XrtxtOrderDate.Text = ""
        Me.XrtxtOrderDate.Tag = "_OrderDate"
        Me.XrtxtOrderDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlinOrderDate
        '
        Me.XrlinOrderDate.Location = New System.Drawing.Point(721, 19)
        Me.XrlinOrderDate.Size = New System.Drawing.Size(110, 1)
        Me.XrlinOrderDate.Name = "XrlinOrderDate"
        Me.XrlinOrderDate.LineWidth = 1
        '
        'XrtxtRequiredDate
        '
        Me.XrtxtRequiredDate.Location = New System.Drawing.Point(838, 0)
        Me.XrtxtRequiredDate.Name = "XrtxtRequiredDate"
        Me.XrtxtRequiredDate.Size = New System.Drawing.Size(182, 19)
        Me.XrtxtRequiredDate.Text = ""
        Me.XrtxtRequiredDate.Tag = "_RequiredDate"
        Me.XrtxtRequiredDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlinRequiredDate
        '
        Me.XrlinRequiredDate.Location = New System.Drawing.Point(838, 19)
        Me.XrlinRequiredDate.Size = New System.Drawing.Size(182, 1)
        Me.XrlinRequiredDate.Name = "XrlinRequiredDate"
        Me.XrlinRequiredDate.LineWidth = 1
        '
        'XrtxtShippedDate
        '
        Me.XrtxtShippedDate.Location = New System.Drawing.Point(1027, 0)
        Me.XrtxtShippedDate.Name = "XrtxtShippedDate"
        Me.XrtxtShippedDate.Size = New System.Drawing.Size(148, 19)
        Me.XrtxtShippedDate.Text = ""
        Me.XrtxtShippedDate.Tag = "_ShippedDate"
        Me.XrtxtShippedDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlinShippedDate
        '
        Me.XrlinShippedDate.Location = New System.Drawing.Point(1027, 19)
        Me.XrlinShippedDate.Size = New System.Drawing.Size(148, 1)
        Me.XrlinShippedDate.Name = "XrlinShippedDate"
        Me.XrlinShippedDate.LineWidth = 1
        '
        'XrtxtShipCity
        '
        Me.XrtxtShipCity.Location = New System.Drawing.Point(1181, 0)
        Me.XrtxtShipCity.Name = "XrtxtShipCity"
        Me.XrtxtShipCity.Size = New System.Drawing.Size(139, 19)
        Me.XrtxtShipCity.Text = ""
        Me.XrtxtShipCity.Tag = "_ShipCity"
        Me.XrtxtShipCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinShipCity
        '
        Me.XrlinShipCity.Location = New System.Drawing.Point(1181, 19)
        Me.XrlinShipCity.Size = New System.Drawing.Size(139, 1)
        Me.XrlinShipCity.Name = "XrlinShipCity"
        Me.XrlinShipCity.LineWidth = 1
        '
        'XrtxtShipName
        '
        Me.XrtxtShipName.Location = New System.Drawing.Point(1327, 0)
        Me.XrtxtShipName.Name = "XrtxtShipName"
        Me.XrtxtShipName.Size = New System.Drawing.Size(139, 19)
        Me.XrtxtShipName.Text = ""
        Me.XrtxtShipName.Tag = "_ShipName"
        Me.XrtxtShipName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinShipName
        '
        Me.XrlinShipName.Location = New System.Drawing.Point(1327, 19)
        Me.XrlinShipName.Size = New System.Drawing.Size(139, 1)
        Me.XrlinShipName.Name = "XrlinShipName"
        Me.XrlinShipName.LineWidth = 1
        '
        'XrtxtShipVia
        '
        Me.XrtxtShipVia.Location = New System.Drawing.Point(1473, 0)
        Me.XrtxtShipVia.Name = "XrtxtShipVia"
        Me.XrtxtShipVia.Size = New System.Drawing.Size(148, 19)
        Me.XrtxtShipVia.Text = ""
        Me.XrtxtShipVia.Tag = "_ShipVia"
        Me.XrtxtShipVia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinShipVia
        '
        Me.XrlinShipVia.Location = New System.Drawing.Point(1473, 19)
        Me.XrlinShipVia.Size = New System.Drawing.Size(148, 1)
        Me.XrlinShipVia.Name = "XrlinShipVia"
        Me.XrlinShipVia.LineWidth = 1
        '
        'XrtxtShipRegion
        '
        Me.XrtxtShipRegion.Location = New System.Drawing.Point(1627, 0)
        Me.XrtxtShipRegion.Name = "XrtxtShipRegion"
        Me.XrtxtShipRegion.Size = New System.Drawing.Size(139, 19)
        Me.XrtxtShipRegion.Text = ""
        Me.XrtxtShipRegion.Tag = "_ShipRegion"
        Me.XrtxtShipRegion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinShipRegion
        '
        Me.XrlinShipRegion.Location = New System.Drawing.Point(1627, 19)
        Me.XrlinShipRegion.Size = New System.Drawing.Size(139, 1)
        Me.XrlinShipRegion.Name = "XrlinShipRegion"
        Me.XrlinShipRegion.LineWidth = 1
        '
        'XrtxtFreight
        '
        Me.XrtxtFreight.Location = New System.Drawing.Point(1773, 0)
        Me.XrtxtFreight.Name = "XrtxtFreight"
        Me.XrtxtFreight.Size = New System.Drawing.Size(154, 19)
        Me.XrtxtFreight.Text = ""
        Me.XrtxtFreight.Tag = "_Freight"
        Me.XrtxtFreight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinFreight
        '
        Me.XrlinFreight.Location = New System.Drawing.Point(1773, 19)
        Me.XrlinFreight.Size = New System.Drawing.Size(154, 1)
        Me.XrlinFreight.Name = "XrlinFreight"
        Me.XrlinFreight.LineWidth = 1
        '
        'XrtxtShipPostalCode
        '
        Me.XrtxtShipPostalCode.Location = New System.Drawing.Point(1934, 0)
        Me.XrtxtShipPostalCode.Name = "XrtxtShipPostalCode"
        Me.XrtxtShipPostalCode.Size = New System.Drawing.Size(104, 19)
        Me.XrtxtShipPostalCode.Text = ""
        Me.XrtxtShipPostalCode.Tag = "_ShipPostalCode"
        Me.XrtxtShipPostalCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinShipPostalCode
        '
        Me.XrlinShipPostalCode.Location = New System.Drawing.Point(1934, 19)
        Me.XrlinShipPostalCode.Size = New System.Drawing.Size(104, 1)
        Me.XrlinShipPostalCode.Name = "XrlinShipPostalCode"
        Me.XrlinShipPostalCode.LineWidth = 1
        '
        'XrtxtShipCountry
        '
        Me.XrtxtShipCountry.Location = New System.Drawing.Point(2044, 0)
        Me.XrtxtShipCountry.Name = "XrtxtShipCountry"
        Me.XrtxtShipCountry.Size = New System.Drawing.Size(104, 19)
        Me.XrtxtShipCountry.Text = ""
        Me.XrtxtShipCountry.Tag = "_ShipCountry"
        Me.XrtxtShipCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinShipCountry
        '
        Me.XrlinShipCountry.Location = New System.Drawing.Point(2044, 19)
        Me.XrlinShipCountry.Size = New System.Drawing.Size(104, 1)
        Me.XrlinShipCountry.Name = "XrlinShipCountry"
        Me.XrlinShipCountry.LineWidth = 1
        '
        'XrtxtShipAddress
        '
        Me.XrtxtShipAddress.Location = New System.Drawing.Point(2155, 0)
        Me.XrtxtShipAddress.Name = "XrtxtShipAddress"
        Me.XrtxtShipAddress.Size = New System.Drawing.Size(252, 19)
        Me.XrtxtShipAddress.Text = ""
        Me.XrtxtShipAddress.Tag = "_ShipAddress"
        Me.XrtxtShipAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinShipAddress
        '
        Me.XrlinShipAddress.Location = New System.Drawing.Point(2155, 19)
        Me.XrlinShipAddress.Size = New System.Drawing.Size(252, 1)
        Me.XrlinShipAddress.Name = "XrlinShipAddress"
        Me.XrlinShipAddress.LineWidth = 1
        '
        'XrtxtOrderTime
        '
        Me.XrtxtOrderTime.Location = New System.Drawing.Point(2414, 0)
        Me.XrtxtOrderTime.Name = "XrtxtOrderTime"
        Me.XrtxtOrderTime.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtOrderTime.Text = ""
        Me.XrtxtOrderTime.Tag = "_OrderTime"
        Me.XrtxtOrderTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlinOrderTime
        '
        Me.XrlinOrderTime.Location = New System.Drawing.Point(2414, 19)
        Me.XrlinOrderTime.Size = New System.Drawing.Size(67, 1)
        Me.XrlinOrderTime.Name = "XrlinOrderTime"
        Me.XrlinOrderTime.LineWidth = 1
        '
        'XrPageFooter
        '
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
        Me.XrPageFooter.Height = CType("24", Integer)
        Me.XrPageFooter.Name = "XrPageFooter"
        '
        'XrlblPrintDate_
        '
        Me.XrlblPrintDate_.Location = New System.Drawing.Point(2247, 6)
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
        Me.XrLine4.Size = New System.Drawing.Size(2487, 2)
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
        'rptOrders
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", XrControlStyle1)
        Me.StyleSheet.Add("Heading1", XrControlStyle2)
        Me.StyleSheet.Add("Heading2", XrControlStyle3)
        Me.StyleSheet.Add("Heading3", XrControlStyle4)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
