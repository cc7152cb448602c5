Partial Class rptProduct_Category

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            CType(components, System.IDisposable).Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Component Designer generated code "

    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Private WithEvents XrghProduct As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents XrlblProductID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblProductName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblQuantityPerUnit As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblUnitPrice As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblUnitsInStock As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblUnitsOnOrder As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblReorderLevel As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblSupplierID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblDiscontinued As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    Private WithEvents XrtxtProductID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinProductID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtProductName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinProductName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtQuantityPerUnit As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinQuantityPerUnit As DevExpress.XtraReports.UI.XRLine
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
    Private WithEvents XrchkDiscontinued As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrlinDiscontinued As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrgfProduct As DevExpress.XtraReports.UI.GroupFooterBand
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim StyleSheetItem1 As New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim StyleSheetItem2 As New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim StyleSheetItem3 As New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim StyleSheetItem4 As New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrghProduct = New DevExpress.XtraReports.UI.GroupHeaderBand
        Me.XrlblProductID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblProductName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblQuantityPerUnit = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblUnitPrice = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblUnitsInStock = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblUnitsOnOrder = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblReorderLevel = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblSupplierID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblDiscontinued = New DevExpress.XtraReports.UI.XRLabel
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrtxtProductID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinProductID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtProductName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinProductName = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtQuantityPerUnit = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinQuantityPerUnit = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtUnitPrice = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinUnitPrice = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtUnitsInStock = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinUnitsInStock = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtUnitsOnOrder = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinUnitsOnOrder = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtReorderLevel = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinReorderLevel = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtSupplierID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinSupplierID = New DevExpress.XtraReports.UI.XRLine
        Me.XrchkDiscontinued = New DevExpress.XtraReports.UI.XRCheckBox
        Me.XrlinDiscontinued = New DevExpress.XtraReports.UI.XRLine
        Me.XrgfProduct = New DevExpress.XtraReports.UI.GroupFooterBand
        Me.XrPageFooter = New DevExpress.XtraReports.UI.PageFooterBand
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
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrPageHeader.Height = 0
        Me.XrPageHeader.Name = "XrPageHeader"
        '
        'XrghProduct
        '
        Me.XrghProduct.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblProductID, Me.XrlblProductName, Me.XrlblQuantityPerUnit, Me.XrlblUnitPrice, Me.XrlblUnitsInStock, Me.XrlblUnitsOnOrder, Me.XrlblReorderLevel, Me.XrlblSupplierID, Me.XrlblDiscontinued})
        Me.XrghProduct.Height = 26
        Me.XrghProduct.Name = "XrghProduct"
        Me.XrghProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrghProduct.ParentStyleUsing.UseBackColor = False
        '
        'XrlblProductID
        '
        Me.XrlblProductID.Location = New System.Drawing.Point(0, 5)
        Me.XrlblProductID.Name = "XrlblProductID"
        Me.XrlblProductID.Size = New System.Drawing.Size(40, 19)
        Me.XrlblProductID.Tag = "ID_cap_Product_ProductID"
        Me.XrlblProductID.Text = "#"
        Me.XrlblProductID.ParentStyleUsing.UseFont = False
        Me.XrlblProductID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblProductID.ParentStyleUsing.UseForeColor = False
        Me.XrlblProductID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblProductID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblProductName
        '
        Me.XrlblProductName.Location = New System.Drawing.Point(47, 5)
        Me.XrlblProductName.Name = "XrlblProductName"
        Me.XrlblProductName.Size = New System.Drawing.Size(127, 19)
        Me.XrlblProductName.Tag = "ID_cap_Product_ProductName"
        Me.XrlblProductName.Text = "Product Name"
        Me.XrlblProductName.ParentStyleUsing.UseFont = False
        Me.XrlblProductName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblProductName.ParentStyleUsing.UseForeColor = False
        Me.XrlblProductName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblProductName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblQuantityPerUnit
        '
        Me.XrlblQuantityPerUnit.Location = New System.Drawing.Point(180, 5)
        Me.XrlblQuantityPerUnit.Name = "XrlblQuantityPerUnit"
        Me.XrlblQuantityPerUnit.Size = New System.Drawing.Size(100, 19)
        Me.XrlblQuantityPerUnit.Tag = "ID_cap_Product_QuantityPerUnit"
        Me.XrlblQuantityPerUnit.Text = "Qty Per Unit"
        Me.XrlblQuantityPerUnit.ParentStyleUsing.UseFont = False
        Me.XrlblQuantityPerUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblQuantityPerUnit.ParentStyleUsing.UseForeColor = False
        Me.XrlblQuantityPerUnit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblQuantityPerUnit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblUnitPrice
        '
        Me.XrlblUnitPrice.Location = New System.Drawing.Point(287, 5)
        Me.XrlblUnitPrice.Name = "XrlblUnitPrice"
        Me.XrlblUnitPrice.Size = New System.Drawing.Size(122, 19)
        Me.XrlblUnitPrice.Tag = "ID_cap_Product_UnitPrice"
        Me.XrlblUnitPrice.Text = "Unit Price"
        Me.XrlblUnitPrice.ParentStyleUsing.UseFont = False
        Me.XrlblUnitPrice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblUnitPrice.ParentStyleUsing.UseForeColor = False
        Me.XrlblUnitPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblUnitsInStock
        '
        Me.XrlblUnitsInStock.Location = New System.Drawing.Point(415, 5)
        Me.XrlblUnitsInStock.Name = "XrlblUnitsInStock"
        Me.XrlblUnitsInStock.Size = New System.Drawing.Size(97, 19)
        Me.XrlblUnitsInStock.Tag = "ID_cap_Product_UnitsInStock"
        Me.XrlblUnitsInStock.Text = "# In Stock"
        Me.XrlblUnitsInStock.ParentStyleUsing.UseFont = False
        Me.XrlblUnitsInStock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblUnitsInStock.ParentStyleUsing.UseForeColor = False
        Me.XrlblUnitsInStock.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblUnitsInStock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblUnitsOnOrder
        '
        Me.XrlblUnitsOnOrder.Location = New System.Drawing.Point(519, 5)
        Me.XrlblUnitsOnOrder.Name = "XrlblUnitsOnOrder"
        Me.XrlblUnitsOnOrder.Size = New System.Drawing.Size(97, 19)
        Me.XrlblUnitsOnOrder.Tag = "ID_cap_Product_UnitsOnOrder"
        Me.XrlblUnitsOnOrder.Text = "# On Order"
        Me.XrlblUnitsOnOrder.ParentStyleUsing.UseFont = False
        Me.XrlblUnitsOnOrder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblUnitsOnOrder.ParentStyleUsing.UseForeColor = False
        Me.XrlblUnitsOnOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblUnitsOnOrder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblReorderLevel
        '
        Me.XrlblReorderLevel.Location = New System.Drawing.Point(622, 5)
        Me.XrlblReorderLevel.Name = "XrlblReorderLevel"
        Me.XrlblReorderLevel.Size = New System.Drawing.Size(97, 19)
        Me.XrlblReorderLevel.Tag = "ID_cap_Product_ReorderLevel"
        Me.XrlblReorderLevel.Text = "Reorder Level"
        Me.XrlblReorderLevel.ParentStyleUsing.UseFont = False
        Me.XrlblReorderLevel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblReorderLevel.ParentStyleUsing.UseForeColor = False
        Me.XrlblReorderLevel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblReorderLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblSupplierID
        '
        Me.XrlblSupplierID.Location = New System.Drawing.Point(725, 5)
        Me.XrlblSupplierID.Name = "XrlblSupplierID"
        Me.XrlblSupplierID.Size = New System.Drawing.Size(110, 19)
        Me.XrlblSupplierID.Tag = "ID_cap_Product_SupplierID"
        Me.XrlblSupplierID.Text = "Supplier"
        Me.XrlblSupplierID.ParentStyleUsing.UseFont = False
        Me.XrlblSupplierID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblSupplierID.ParentStyleUsing.UseForeColor = False
        Me.XrlblSupplierID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblDiscontinued
        '
        Me.XrlblDiscontinued.Location = New System.Drawing.Point(842, 5)
        Me.XrlblDiscontinued.Name = "XrlblDiscontinued"
        Me.XrlblDiscontinued.Size = New System.Drawing.Size(67, 19)
        Me.XrlblDiscontinued.Tag = "ID_cap_Product_Discontinued"
        Me.XrlblDiscontinued.Text = "Discontinued"
        Me.XrlblDiscontinued.ParentStyleUsing.UseFont = False
        Me.XrlblDiscontinued.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblDiscontinued.ParentStyleUsing.UseForeColor = False
        Me.XrlblDiscontinued.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblDiscontinued.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtProductID, Me.XrlinProductID, Me.XrtxtProductName, Me.XrlinProductName, Me.XrtxtQuantityPerUnit, Me.XrlinQuantityPerUnit, Me.XrtxtUnitPrice, Me.XrlinUnitPrice, Me.XrtxtUnitsInStock, Me.XrlinUnitsInStock, Me.XrtxtUnitsOnOrder, Me.XrlinUnitsOnOrder, Me.XrtxtReorderLevel, Me.XrlinReorderLevel, Me.XrtxtSupplierID, Me.XrlinSupplierID, Me.XrchkDiscontinued, Me.XrlinDiscontinued})
        Me.XrDetail.Height = 24
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtProductID
        '
        Me.XrtxtProductID.Location = New System.Drawing.Point(0, 0)
        Me.XrtxtProductID.Name = "XrtxtProductID"
        Me.XrtxtProductID.Size = New System.Drawing.Size(40, 19)
        Me.XrtxtProductID.Tag = "_ProductID"
        Me.XrtxtProductID.Text = ""
        Me.XrtxtProductID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinProductID
        '
        Me.XrlinProductID.Location = New System.Drawing.Point(0, 19)
        Me.XrlinProductID.Size = New System.Drawing.Size(40, 1)
        Me.XrlinProductID.Name = "XrlinProductID"
        Me.XrlinProductID.LineWidth = 1
        '
        'XrtxtProductName
        '
        Me.XrtxtProductName.Location = New System.Drawing.Point(47, 0)
        Me.XrtxtProductName.Name = "XrtxtProductName"
        Me.XrtxtProductName.Size = New System.Drawing.Size(127, 19)
        Me.XrtxtProductName.Tag = "_ProductName"
        Me.XrtxtProductName.Text = ""
        Me.XrtxtProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinProductName
        '
        Me.XrlinProductName.Location = New System.Drawing.Point(47, 19)
        Me.XrlinProductName.Size = New System.Drawing.Size(126, 1)
        Me.XrlinProductName.Name = "XrlinProductName"
        Me.XrlinProductName.LineWidth = 1
        '
        'XrtxtQuantityPerUnit
        '
        Me.XrtxtQuantityPerUnit.Location = New System.Drawing.Point(180, 0)
        Me.XrtxtQuantityPerUnit.Name = "XrtxtQuantityPerUnit"
        Me.XrtxtQuantityPerUnit.Size = New System.Drawing.Size(100, 19)
        Me.XrtxtQuantityPerUnit.Tag = "_QuantityPerUnit"
        Me.XrtxtQuantityPerUnit.Text = ""
        Me.XrtxtQuantityPerUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinQuantityPerUnit
        '
        Me.XrlinQuantityPerUnit.Location = New System.Drawing.Point(180, 19)
        Me.XrlinQuantityPerUnit.Size = New System.Drawing.Size(100, 1)
        Me.XrlinQuantityPerUnit.Name = "XrlinQuantityPerUnit"
        Me.XrlinQuantityPerUnit.LineWidth = 1
        '
        'XrtxtUnitPrice
        '
        Me.XrtxtUnitPrice.Location = New System.Drawing.Point(287, 0)
        Me.XrtxtUnitPrice.Name = "XrtxtUnitPrice"
        Me.XrtxtUnitPrice.Size = New System.Drawing.Size(122, 19)
        Me.XrtxtUnitPrice.Tag = "_UnitPrice"
        Me.XrtxtUnitPrice.Text = ""
        Me.XrtxtUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinUnitPrice
        '
        Me.XrlinUnitPrice.Location = New System.Drawing.Point(287, 19)
        Me.XrlinUnitPrice.Size = New System.Drawing.Size(122, 1)
        Me.XrlinUnitPrice.Name = "XrlinUnitPrice"
        Me.XrlinUnitPrice.LineWidth = 1
        '
        'XrtxtUnitsInStock
        '
        Me.XrtxtUnitsInStock.Location = New System.Drawing.Point(415, 0)
        Me.XrtxtUnitsInStock.Name = "XrtxtUnitsInStock"
        Me.XrtxtUnitsInStock.Size = New System.Drawing.Size(97, 19)
        Me.XrtxtUnitsInStock.Tag = "_UnitsInStock"
        Me.XrtxtUnitsInStock.Text = ""
        Me.XrtxtUnitsInStock.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinUnitsInStock
        '
        Me.XrlinUnitsInStock.Location = New System.Drawing.Point(415, 19)
        Me.XrlinUnitsInStock.Size = New System.Drawing.Size(97, 1)
        Me.XrlinUnitsInStock.Name = "XrlinUnitsInStock"
        Me.XrlinUnitsInStock.LineWidth = 1
        '
        'XrtxtUnitsOnOrder
        '
        Me.XrtxtUnitsOnOrder.Location = New System.Drawing.Point(519, 0)
        Me.XrtxtUnitsOnOrder.Name = "XrtxtUnitsOnOrder"
        Me.XrtxtUnitsOnOrder.Size = New System.Drawing.Size(97, 19)
        Me.XrtxtUnitsOnOrder.Tag = "_UnitsOnOrder"
        Me.XrtxtUnitsOnOrder.Text = ""
        Me.XrtxtUnitsOnOrder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinUnitsOnOrder
        '
        Me.XrlinUnitsOnOrder.Location = New System.Drawing.Point(519, 19)
        Me.XrlinUnitsOnOrder.Size = New System.Drawing.Size(96, 1)
        Me.XrlinUnitsOnOrder.Name = "XrlinUnitsOnOrder"
        Me.XrlinUnitsOnOrder.LineWidth = 1
        '
        'XrtxtReorderLevel
        '
        Me.XrtxtReorderLevel.Location = New System.Drawing.Point(622, 0)
        Me.XrtxtReorderLevel.Name = "XrtxtReorderLevel"
        Me.XrtxtReorderLevel.Size = New System.Drawing.Size(97, 19)
        Me.XrtxtReorderLevel.Tag = "_ReorderLevel"
        Me.XrtxtReorderLevel.Text = ""
        Me.XrtxtReorderLevel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinReorderLevel
        '
        Me.XrlinReorderLevel.Location = New System.Drawing.Point(622, 19)
        Me.XrlinReorderLevel.Size = New System.Drawing.Size(97, 1)
        Me.XrlinReorderLevel.Name = "XrlinReorderLevel"
        Me.XrlinReorderLevel.LineWidth = 1
        '
        'XrtxtSupplierID
        '
        Me.XrtxtSupplierID.Location = New System.Drawing.Point(725, 0)
        Me.XrtxtSupplierID.Name = "XrtxtSupplierID"
        Me.XrtxtSupplierID.Size = New System.Drawing.Size(110, 19)
        Me.XrtxtSupplierID.Tag = "_SupplierID"
        Me.XrtxtSupplierID.Text = ""
        Me.XrtxtSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlinSupplierID
        '
        Me.XrlinSupplierID.Location = New System.Drawing.Point(725, 19)
        Me.XrlinSupplierID.Size = New System.Drawing.Size(110, 1)
        Me.XrlinSupplierID.Name = "XrlinSupplierID"
        Me.XrlinSupplierID.LineWidth = 1
        '
        'XrchkDiscontinued
        '
        Me.XrchkDiscontinued.Location = New System.Drawing.Point(842, 0)
        Me.XrchkDiscontinued.Name = "XrchkDiscontinued"
        Me.XrchkDiscontinued.Size = New System.Drawing.Size(100, 25)
        Me.XrchkDiscontinued.Tag = "_Discontinued"
        '
        'XrlinDiscontinued
        '
        Me.XrlinDiscontinued.Location = New System.Drawing.Point(842, 19)
        Me.XrlinDiscontinued.Size = New System.Drawing.Size(67, 1)
        Me.XrlinDiscontinued.Name = "XrlinDiscontinued"
        Me.XrlinDiscontinued.LineWidth = 1
        '
        'XrgfProduct
        '
        Me.XrgfProduct.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrgfProduct.Height = 18
        Me.XrgfProduct.Name = "XrgfProduct"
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
        'rptProduct_Category
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrghProduct, Me.XrDetail, Me.XrgfProduct, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", StyleSheetItem1)
        Me.StyleSheet.Add("Heading1", StyleSheetItem2)
        Me.StyleSheet.Add("Heading2", StyleSheetItem3)
        Me.StyleSheet.Add("Heading3", StyleSheetItem4)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
