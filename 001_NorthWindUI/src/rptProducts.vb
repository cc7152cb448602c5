''' <summary>
''' Builds a product listing as five bands, run top to bottom: a report header with the title, a
''' page header of column captions, one detail row per record, a page footer with page numbering,
''' and an empty report footer.
''' </summary>
Public Class rptProducts
    Inherits XtraReportDerived
#Region "Constructors"

    ''' <summary>
    ''' Runs the parameterless constructor first, so all bands exist before the report joins the
    ''' container; disposing the container then disposes the report.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' MyClass makes this call reach this class's own parameterless constructor, even if a
        ' derived class declares one.
        MyClass.New()
        ' Container is used without a Nothing check, so passing Nothing throws here, after
        ' InitializeComponent has already built every band.
        Container.Add(Me)
    End Sub

    ''' <summary>
    ''' The base constructor must finish before InitializeComponent adds bands and style sheet
    ''' entries to the report.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  Do not modify it
    'using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit dispose, not when the object is being
        ' finalized.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base report is disposed on both paths, after the owned components.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' The header draws a 2-pixel rule at y 0, the title from y 3 to 41, then rules at y 41 and 45,
    ''' which form a double rule under the title.
    ''' </summary>
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' All three rules and the title start at x 3 and are 400 wide; the last rule ends at y 47,
    ''' which leaves 6 pixels of the 53-high band below it.
    ''' </summary>
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' StyleName Heading1 gives the title the 16-point bold Arial that the end of
    ''' InitializeComponent registers under that name, so editing that style restyles the title.
    ''' </summary>
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The captions are bold white on a dark gray band. Each caption shares its x and width with
    ''' its detail column, for example 9 and 40 for the number column, so headings line up over
    ''' values.
    ''' </summary>
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Each caption turns off UseFont and UseForeColor so that its own bold 9.75-point font and
    ''' white color win over the inherited style; the band turns off UseBackColor for its gray fill.
    ''' </summary>
    Private WithEvents XrlblProductID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Columns are separated by gaps of 6 or 7 pixels: this one starts at 56, after the number
    ''' column ends at 9 + 40 = 49.
    ''' </summary>
    Private WithEvents XrlblCategoryID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblProductName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblQuantityPerUnit As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblUnitPrice As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblUnitsInStock As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblUnitsOnOrder As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblReorderLevel As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblSupplierID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The last caption ends at 925 + 67 = 992, the same right edge as the print-date label in the
    ''' page footer.
    ''' </summary>
    Private WithEvents XrlblDiscontinued As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Each value label is 19 high, with a 1-pixel underline at y 19 that uses the same x as its
    ''' column.
    ''' </summary>
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Each value label starts with empty Text and a Tag of an underscore plus the column name, the
    ''' same name its caption's Tag carries after ID_cap_Product.
    ''' </summary>
    Private WithEvents XrtxtProductID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The underline is 1 high at y 19 and ends at y 20 in the 24-high band, so 4 pixels separate
    ''' one row's underline from the next row's text.
    ''' </summary>
    Private WithEvents XrlinProductID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCategoryID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCategoryID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtProductName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinProductName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtQuantityPerUnit As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinQuantityPerUnit As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Price, stock, on-order and reorder values are right-aligned, so the ends of the numbers line
    ''' up down each column.
    ''' </summary>
    Private WithEvents XrtxtUnitPrice As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinUnitPrice As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtUnitsInStock As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinUnitsInStock As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtUnitsOnOrder As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinUnitsOnOrder As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtReorderLevel As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinReorderLevel As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtSupplierID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinSupplierID As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The last column uses a check box rather than a label and sets no Text, only its Tag.
    ''' </summary>
    Private WithEvents XrchkDiscontinued As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrlinDiscontinued As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The four numbering controls abut left to right: "Page" at 0 (width 42), the page at 42
    ''' (width 36), "of" at 78 (width 18) and the count at 96.
    ''' </summary>
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' This 2-pixel rule at y 0 spans 998 pixels, reaching past the last column's right edge at
    ''' 992, and separates the footer from the rows above.
    ''' </summary>
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' All footer text controls sit at y 6 and are 18 high, so they end at 24, exactly the footer
    ''' band's height.
    ''' </summary>
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The count box is 30 wide, so the numbering block ends at 96 + 30 = 126.
    ''' </summary>
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The report footer has no controls and zero height, so it adds no space at the end.
    ''' </summary>
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    
    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  Do not modify it
    'using the code editor.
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
        Me.XrlblProductID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblCategoryID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblProductName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblQuantityPerUnit = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblUnitPrice = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblUnitsInStock = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblUnitsOnOrder = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblReorderLevel = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblSupplierID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblDiscontinued = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrtxtProductID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinProductID = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtCategoryID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinCategoryID = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtProductName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinProductName = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtQuantityPerUnit = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinQuantityPerUnit = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtUnitPrice = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinUnitPrice = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtUnitsInStock = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinUnitsInStock = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtUnitsOnOrder = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinUnitsOnOrder = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtReorderLevel = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinReorderLevel = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtSupplierID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinSupplierID = New DevExpress.XtraReports.UI.XRLine()
        Me.XrchkDiscontinued = New DevExpress.XtraReports.UI.XRCheckBox()
        Me.XrlinDiscontinued = New DevExpress.XtraReports.UI.XRLine()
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
        Me.XrReportHeader.Height = 53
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
        Me.XrlblReportHeader.Text = "Products"
        Me.XrlblReportHeader.Tag = "ID_cap_Products"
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
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblProductID, Me.XrlblCategoryID, Me.XrlblProductName, Me.XrlblQuantityPerUnit, Me.XrlblUnitPrice, Me.XrlblUnitsInStock, Me.XrlblUnitsOnOrder, Me.XrlblReorderLevel, Me.XrlblSupplierID, Me.XrlblDiscontinued})
        Me.XrPageHeader.Height = 27
        Me.XrPageHeader.Name = "XrPageHeader"
        Me.XrPageHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrPageHeader.ParentStyleUsing.UseBackColor = False
        '
        'XrlblProductID
        '
        Me.XrlblProductID.Location = New System.Drawing.Point(9, 3)
        Me.XrlblProductID.Name = "XrlblProductID"
        Me.XrlblProductID.Size = New System.Drawing.Size(40, 19)
        Me.XrlblProductID.Text = "#"
        Me.XrlblProductID.Tag = "ID_cap_Product_ProductID"
        Me.XrlblProductID.ParentStyleUsing.UseFont = False
        Me.XrlblProductID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblProductID.ParentStyleUsing.UseForeColor = False
        Me.XrlblProductID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblProductID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblCategoryID
        '
        Me.XrlblCategoryID.Location = New System.Drawing.Point(56, 3)
        Me.XrlblCategoryID.Name = "XrlblCategoryID"
        Me.XrlblCategoryID.Size = New System.Drawing.Size(67, 19)
        Me.XrlblCategoryID.Text = "Category"
        Me.XrlblCategoryID.Tag = "ID_cap_Product_CategoryID"
        Me.XrlblCategoryID.ParentStyleUsing.UseFont = False
        Me.XrlblCategoryID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblCategoryID.ParentStyleUsing.UseForeColor = False
        Me.XrlblCategoryID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblCategoryID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblProductName
        '
        Me.XrlblProductName.Location = New System.Drawing.Point(129, 3)
        Me.XrlblProductName.Name = "XrlblProductName"
        Me.XrlblProductName.Size = New System.Drawing.Size(127, 19)
        Me.XrlblProductName.Text = "Product Name"
        Me.XrlblProductName.Tag = "ID_cap_Product_ProductName"
        Me.XrlblProductName.ParentStyleUsing.UseFont = False
        Me.XrlblProductName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblProductName.ParentStyleUsing.UseForeColor = False
        Me.XrlblProductName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblProductName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblQuantityPerUnit
        '
        Me.XrlblQuantityPerUnit.Location = New System.Drawing.Point(263, 3)
        Me.XrlblQuantityPerUnit.Name = "XrlblQuantityPerUnit"
        Me.XrlblQuantityPerUnit.Size = New System.Drawing.Size(100, 19)
        Me.XrlblQuantityPerUnit.Text = "Qty Per Unit"
        Me.XrlblQuantityPerUnit.Tag = "ID_cap_Product_QuantityPerUnit"
        Me.XrlblQuantityPerUnit.ParentStyleUsing.UseFont = False
        Me.XrlblQuantityPerUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblQuantityPerUnit.ParentStyleUsing.UseForeColor = False
        Me.XrlblQuantityPerUnit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblQuantityPerUnit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblUnitPrice
        '
        Me.XrlblUnitPrice.Location = New System.Drawing.Point(369, 3)
        Me.XrlblUnitPrice.Name = "XrlblUnitPrice"
        Me.XrlblUnitPrice.Size = New System.Drawing.Size(122, 19)
        Me.XrlblUnitPrice.Text = "Unit Price"
        Me.XrlblUnitPrice.Tag = "ID_cap_Product_UnitPrice"
        Me.XrlblUnitPrice.ParentStyleUsing.UseFont = False
        Me.XrlblUnitPrice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblUnitPrice.ParentStyleUsing.UseForeColor = False
        Me.XrlblUnitPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblUnitsInStock
        '
        Me.XrlblUnitsInStock.Location = New System.Drawing.Point(498, 3)
        Me.XrlblUnitsInStock.Name = "XrlblUnitsInStock"
        Me.XrlblUnitsInStock.Size = New System.Drawing.Size(97, 19)
        Me.XrlblUnitsInStock.Text = "# In Stock"
        Me.XrlblUnitsInStock.Tag = "ID_cap_Product_UnitsInStock"
        Me.XrlblUnitsInStock.ParentStyleUsing.UseFont = False
        Me.XrlblUnitsInStock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblUnitsInStock.ParentStyleUsing.UseForeColor = False
        Me.XrlblUnitsInStock.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblUnitsInStock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblUnitsOnOrder
        '
        Me.XrlblUnitsOnOrder.Location = New System.Drawing.Point(601, 3)
        Me.XrlblUnitsOnOrder.Name = "XrlblUnitsOnOrder"
        Me.XrlblUnitsOnOrder.Size = New System.Drawing.Size(97, 19)
        Me.XrlblUnitsOnOrder.Text = "# On Order"
        Me.XrlblUnitsOnOrder.Tag = "ID_cap_Product_UnitsOnOrder"
        Me.XrlblUnitsOnOrder.ParentStyleUsing.UseFont = False
        Me.XrlblUnitsOnOrder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblUnitsOnOrder.ParentStyleUsing.UseForeColor = False
        Me.XrlblUnitsOnOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblUnitsOnOrder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblReorderLevel
        '
        Me.XrlblReorderLevel.Location = New System.Drawing.Point(705, 3)
        Me.XrlblReorderLevel.Name = "XrlblReorderLevel"
        Me.XrlblReorderLevel.Size = New System.Drawing.Size(97, 19)
        Me.XrlblReorderLevel.Text = "Reorder Level"
        Me.XrlblReorderLevel.Tag = "ID_cap_Product_ReorderLevel"
        Me.XrlblReorderLevel.ParentStyleUsing.UseFont = False
        Me.XrlblReorderLevel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblReorderLevel.ParentStyleUsing.UseForeColor = False
        Me.XrlblReorderLevel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblReorderLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblSupplierID
        '
        Me.XrlblSupplierID.Location = New System.Drawing.Point(808, 3)
        Me.XrlblSupplierID.Name = "XrlblSupplierID"
        Me.XrlblSupplierID.Size = New System.Drawing.Size(110, 19)
        Me.XrlblSupplierID.Text = "Supplier"
        Me.XrlblSupplierID.Tag = "ID_cap_Product_SupplierID"
        Me.XrlblSupplierID.ParentStyleUsing.UseFont = False
        Me.XrlblSupplierID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblSupplierID.ParentStyleUsing.UseForeColor = False
        Me.XrlblSupplierID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblDiscontinued
        '
        Me.XrlblDiscontinued.Location = New System.Drawing.Point(925, 3)
        Me.XrlblDiscontinued.Name = "XrlblDiscontinued"
        Me.XrlblDiscontinued.Size = New System.Drawing.Size(67, 19)
        Me.XrlblDiscontinued.Text = "Discontinued"
        Me.XrlblDiscontinued.Tag = "ID_cap_Product_Discontinued"
        Me.XrlblDiscontinued.ParentStyleUsing.UseFont = False
        Me.XrlblDiscontinued.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblDiscontinued.ParentStyleUsing.UseForeColor = False
        Me.XrlblDiscontinued.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblDiscontinued.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtProductID, Me.XrlinProductID, Me.XrtxtCategoryID, Me.XrlinCategoryID, Me.XrtxtProductName, Me.XrlinProductName, Me.XrtxtQuantityPerUnit, Me.XrlinQuantityPerUnit, Me.XrtxtUnitPrice, Me.XrlinUnitPrice, Me.XrtxtUnitsInStock, Me.XrlinUnitsInStock, Me.XrtxtUnitsOnOrder, Me.XrlinUnitsOnOrder, Me.XrtxtReorderLevel, Me.XrlinReorderLevel, Me.XrtxtSupplierID, Me.XrlinSupplierID, Me.XrchkDiscontinued, Me.XrlinDiscontinued})
        Me.XrDetail.Height = 24
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtProductID
        '
        Me.XrtxtProductID.Location = New System.Drawing.Point(9, 0)
        Me.XrtxtProductID.Name = "XrtxtProductID"
        Me.XrtxtProductID.Size = New System.Drawing.Size(40, 19)
        Me.XrtxtProductID.Text = ""
        Me.XrtxtProductID.Tag = "_ProductID"
        Me.XrtxtProductID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinProductID
        '
        Me.XrlinProductID.Location = New System.Drawing.Point(9, 19)
        Me.XrlinProductID.Size = New System.Drawing.Size(40, 1)
        Me.XrlinProductID.Name = "XrlinProductID"
        Me.XrlinProductID.LineWidth = 1
        '
        'XrtxtCategoryID
        '
        Me.XrtxtCategoryID.Location = New System.Drawing.Point(56, 0)
        Me.XrtxtCategoryID.Name = "XrtxtCategoryID"
        Me.XrtxtCategoryID.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtCategoryID.Text = ""
        Me.XrtxtCategoryID.Tag = "_CategoryID"
        Me.XrtxtCategoryID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlinCategoryID
        '
        Me.XrlinCategoryID.Location = New System.Drawing.Point(56, 19)
        Me.XrlinCategoryID.Size = New System.Drawing.Size(67, 1)
        Me.XrlinCategoryID.Name = "XrlinCategoryID"
        Me.XrlinCategoryID.LineWidth = 1
        '
        'XrtxtProductName
        '
        Me.XrtxtProductName.Location = New System.Drawing.Point(129, 0)
        Me.XrtxtProductName.Name = "XrtxtProductName"
        Me.XrtxtProductName.Size = New System.Drawing.Size(127, 19)
        Me.XrtxtProductName.Text = ""
        Me.XrtxtProductName.Tag = "_ProductName"
        Me.XrtxtProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinProductName
        '
        Me.XrlinProductName.Location = New System.Drawing.Point(129, 19)
        Me.XrlinProductName.Size = New System.Drawing.Size(127, 1)
        Me.XrlinProductName.Name = "XrlinProductName"
        Me.XrlinProductName.LineWidth = 1
        '
        'XrtxtQuantityPerUnit
        '
        Me.XrtxtQuantityPerUnit.Location = New System.Drawing.Point(263, 0)
        Me.XrtxtQuantityPerUnit.Name = "XrtxtQuantityPerUnit"
        Me.XrtxtQuantityPerUnit.Size = New System.Drawing.Size(100, 19)
        Me.XrtxtQuantityPerUnit.Text = ""
        Me.XrtxtQuantityPerUnit.Tag = "_QuantityPerUnit"
        Me.XrtxtQuantityPerUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinQuantityPerUnit
        '
        Me.XrlinQuantityPerUnit.Location = New System.Drawing.Point(263, 19)
        Me.XrlinQuantityPerUnit.Size = New System.Drawing.Size(100, 1)
        Me.XrlinQuantityPerUnit.Name = "XrlinQuantityPerUnit"
        Me.XrlinQuantityPerUnit.LineWidth = 1
        '
        'XrtxtUnitPrice
        '
        Me.XrtxtUnitPrice.Location = New System.Drawing.Point(369, 0)
        Me.XrtxtUnitPrice.Name = "XrtxtUnitPrice"
        Me.XrtxtUnitPrice.Size = New System.Drawing.Size(122, 19)
        Me.XrtxtUnitPrice.Text = ""
        Me.XrtxtUnitPrice.Tag = "_UnitPrice"
        Me.XrtxtUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinUnitPrice
        '
        Me.XrlinUnitPrice.Location = New System.Drawing.Point(369, 19)
        Me.XrlinUnitPrice.Size = New System.Drawing.Size(122, 1)
        Me.XrlinUnitPrice.Name = "XrlinUnitPrice"
        Me.XrlinUnitPrice.LineWidth = 1
        '
        'XrtxtUnitsInStock
        '
        Me.XrtxtUnitsInStock.Location = New System.Drawing.Point(498, 0)
        Me.XrtxtUnitsInStock.Name = "XrtxtUnitsInStock"
        Me.XrtxtUnitsInStock.Size = New System.Drawing.Size(97, 19)
        Me.XrtxtUnitsInStock.Text = ""
        Me.XrtxtUnitsInStock.Tag = "_UnitsInStock"
        Me.XrtxtUnitsInStock.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinUnitsInStock
        '
        Me.XrlinUnitsInStock.Location = New System.Drawing.Point(498, 19)
        Me.XrlinUnitsInStock.Size = New System.Drawing.Size(97, 1)
        Me.XrlinUnitsInStock.Name = "XrlinUnitsInStock"
        Me.XrlinUnitsInStock.LineWidth = 1
        '
        'XrtxtUnitsOnOrder
        '
        Me.XrtxtUnitsOnOrder.Location = New System.Drawing.Point(601, 0)
        Me.XrtxtUnitsOnOrder.Name = "XrtxtUnitsOnOrder"
        Me.XrtxtUnitsOnOrder.Size = New System.Drawing.Size(97, 19)
        Me.XrtxtUnitsOnOrder.Text = ""
        Me.XrtxtUnitsOnOrder.Tag = "_UnitsOnOrder"
        Me.XrtxtUnitsOnOrder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinUnitsOnOrder
        '
        Me.XrlinUnitsOnOrder.Location = New System.Drawing.Point(601, 19)
        Me.XrlinUnitsOnOrder.Size = New System.Drawing.Size(97, 1)
        Me.XrlinUnitsOnOrder.Name = "XrlinUnitsOnOrder"
        Me.XrlinUnitsOnOrder.LineWidth = 1
        '
        'XrtxtReorderLevel
        '
        Me.XrtxtReorderLevel.Location = New System.Drawing.Point(705, 0)
        Me.XrtxtReorderLevel.Name = "XrtxtReorderLevel"
        Me.XrtxtReorderLevel.Size = New System.Drawing.Size(97, 19)
        Me.XrtxtReorderLevel.Text = ""
        Me.XrtxtReorderLevel.Tag = "_ReorderLevel"
        Me.XrtxtReorderLevel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinReorderLevel
        '
        Me.XrlinReorderLevel.Location = New System.Drawing.Point(705, 19)
        Me.XrlinReorderLevel.Size = New System.Drawing.Size(96, 1)
        Me.XrlinReorderLevel.Name = "XrlinReorderLevel"
        Me.XrlinReorderLevel.LineWidth = 1
        '
        'XrtxtSupplierID
        '
        Me.XrtxtSupplierID.Location = New System.Drawing.Point(808, 0)
        Me.XrtxtSupplierID.Name = "XrtxtSupplierID"
        Me.XrtxtSupplierID.Size = New System.Drawing.Size(110, 19)
        Me.XrtxtSupplierID.Text = ""
        Me.XrtxtSupplierID.Tag = "_SupplierID"
        Me.XrtxtSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlinSupplierID
        '
        Me.XrlinSupplierID.Location = New System.Drawing.Point(808, 19)
        Me.XrlinSupplierID.Size = New System.Drawing.Size(110, 1)
        Me.XrlinSupplierID.Name = "XrlinSupplierID"
        Me.XrlinSupplierID.LineWidth = 1
        '
        'XrchkDiscontinued
        '
        Me.XrchkDiscontinued.Location = New System.Drawing.Point(925, 0)
        Me.XrchkDiscontinued.Name = "XrchkDiscontinued"
        Me.XrchkDiscontinued.Size = New System.Drawing.Size(100, 25)
        Me.XrchkDiscontinued.Tag = "_Discontinued"
        '
        'XrlinDiscontinued
        '
        Me.XrlinDiscontinued.Location = New System.Drawing.Point(925, 19)
        Me.XrlinDiscontinued.Size = New System.Drawing.Size(66, 1)
        Me.XrlinDiscontinued.Name = "XrlinDiscontinued"
        Me.XrlinDiscontinued.LineWidth = 1
        '
        'XrPageFooter
        '
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
        Me.XrPageFooter.Height = 24
        Me.XrPageFooter.Name = "XrPageFooter"
        '
        'XrlblPrintDate_
        '
        Me.XrlblPrintDate_.Location = New System.Drawing.Point(758, 6)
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
        Me.XrLine4.Size = New System.Drawing.Size(998, 2)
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
        Me.XrReportFooter.Height = 0
        Me.XrReportFooter.Name = "XrReportFooter"
        '
        'rptProducts
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", XrControlStyle1)
        Me.StyleSheet.Add("Heading1", XrControlStyle2)
        Me.StyleSheet.Add("Heading2", XrControlStyle3)
        Me.StyleSheet.Add("Heading3", XrControlStyle4)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
