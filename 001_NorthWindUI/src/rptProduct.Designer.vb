Imports DevExpress.XtraReports.UI

Public Class rptProduct
    Inherits XtraReportDerived

#Region " Report Designer generated code "

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    '''  This method is required by the Report Designer
    '''  DO NOT modify with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim StyleSheetItem1 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!), System.Drawing.SystemColors.ControlText)
        Dim StyleSheetItem2 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim StyleSheetItem3 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim StyleSheetItem4 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrlblCategoryID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCategoryID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCategoryID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblDiscontinued = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinDiscontinued = New DevExpress.XtraReports.UI.XRLine
        Me.XrchkDiscontinued = New DevExpress.XtraReports.UI.XRCheckBox
        Me.XrlblProductID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinProductID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtProductID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblProductName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinProductName = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtProductName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblQuantityPerUnit = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinQuantityPerUnit = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtQuantityPerUnit = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblReorderLevel = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinReorderLevel = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtReorderLevel = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblSupplierID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinSupplierID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtSupplierID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblUnitPrice = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinUnitPrice = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtUnitPrice = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblUnitsInStock = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinUnitsInStock = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtUnitsInStock = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblUnitsOnOrder = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinUnitsOnOrder = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtUnitsOnOrder = New DevExpress.XtraReports.UI.XRLabel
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
        Me.XrLinReportHeader1.Name = "XrLinReportHeader1"
        Me.XrLinReportHeader1.Size = New System.Drawing.Size(400, 2)
        Me.XrLinReportHeader1.LineWidth = 2
        '
        'XrlblReportHeader
        '
        Me.XrlblReportHeader.Location = New System.Drawing.Point(3, 3)
        Me.XrlblReportHeader.Name = "XrlblReportHeader"
        Me.XrlblReportHeader.Size = New System.Drawing.Size(400, 38)
        Me.XrlblReportHeader.Text = "Product"
        Me.XrlblReportHeader.Tag = "ID_cap_Product"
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
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblCategoryID, Me.XrlinCategoryID, Me.XrtxtCategoryID, Me.XrlblDiscontinued, Me.XrlinDiscontinued, Me.XrchkDiscontinued, Me.XrlblProductID, Me.XrlinProductID, Me.XrtxtProductID, Me.XrlblProductName, Me.XrlinProductName, Me.XrtxtProductName, Me.XrlblQuantityPerUnit, Me.XrlinQuantityPerUnit, Me.XrtxtQuantityPerUnit, Me.XrlblReorderLevel, Me.XrlinReorderLevel, Me.XrtxtReorderLevel, Me.XrlblSupplierID, Me.XrlinSupplierID, Me.XrtxtSupplierID, Me.XrlblUnitPrice, Me.XrlinUnitPrice, Me.XrtxtUnitPrice, Me.XrlblUnitsInStock, Me.XrlinUnitsInStock, Me.XrtxtUnitsInStock, Me.XrlblUnitsOnOrder, Me.XrlinUnitsOnOrder, Me.XrtxtUnitsOnOrder, Me.XrlinOrderDetail_, Me.XrsrOrderDetail, Me.XrlblOrderDetail_, Me.XrPageBreak1})
        Me.XrDetail.Height = CType("367", Integer)
        Me.XrDetail.Name = "XrDetail"
        '
        'XrlblCategoryID
        '
        Me.XrlblCategoryID.Location = New System.Drawing.Point(3, 3)
        Me.XrlblCategoryID.Name = "XrlblCategoryID"
        Me.XrlblCategoryID.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCategoryID.Text = "Category"
        Me.XrlblCategoryID.Tag = "ID_cap_Product_CategoryID"
        Me.XrlblCategoryID.ParentStyleUsing.UseFont = False
        Me.XrlblCategoryID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinCategoryID
        '
        Me.XrlinCategoryID.Location = New System.Drawing.Point(167, 22)
        Me.XrlinCategoryID.Name = "XrlinCategoryID"
        Me.XrlinCategoryID.Size = New System.Drawing.Size(160, 1)
        Me.XrlinCategoryID.LineWidth = 1
        '
        'XrtxtCategoryID
        '
        Me.XrtxtCategoryID.Location = New System.Drawing.Point(167, 3)
        Me.XrtxtCategoryID.Name = "XrtxtCategoryID"
        Me.XrtxtCategoryID.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCategoryID.Text = ""
        Me.XrtxtCategoryID.Tag = "_CategoryID"
        Me.XrtxtCategoryID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblDiscontinued
        '
        Me.XrlblDiscontinued.Location = New System.Drawing.Point(3, 24)
        Me.XrlblDiscontinued.Name = "XrlblDiscontinued"
        Me.XrlblDiscontinued.Size = New System.Drawing.Size(160, 19)
        Me.XrlblDiscontinued.Text = "Discontinued"
        Me.XrlblDiscontinued.Tag = "ID_cap_Product_Discontinued"
        Me.XrlblDiscontinued.ParentStyleUsing.UseFont = False
        Me.XrlblDiscontinued.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinDiscontinued
        '
        Me.XrlinDiscontinued.Location = New System.Drawing.Point(167, 43)
        Me.XrlinDiscontinued.Name = "XrlinDiscontinued"
        Me.XrlinDiscontinued.Size = New System.Drawing.Size(160, 1)
        Me.XrlinDiscontinued.LineWidth = 1
        '
        'XrchkDiscontinued
        '
        Me.XrchkDiscontinued.Location = New System.Drawing.Point(167, 24)
        Me.XrchkDiscontinued.Name = "XrchkDiscontinued"
        Me.XrchkDiscontinued.Size = New System.Drawing.Size(100, 25)
        Me.XrchkDiscontinued.Tag = "_Discontinued"
        '
        'XrlblProductID
        '
        Me.XrlblProductID.Location = New System.Drawing.Point(3, 45)
        Me.XrlblProductID.Name = "XrlblProductID"
        Me.XrlblProductID.Size = New System.Drawing.Size(160, 19)
        Me.XrlblProductID.Text = "#"
        Me.XrlblProductID.Tag = "ID_cap_Product_ProductID"
        Me.XrlblProductID.ParentStyleUsing.UseFont = False
        Me.XrlblProductID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinProductID
        '
        Me.XrlinProductID.Location = New System.Drawing.Point(167, 64)
        Me.XrlinProductID.Name = "XrlinProductID"
        Me.XrlinProductID.Size = New System.Drawing.Size(160, 1)
        Me.XrlinProductID.LineWidth = 1
        '
        'XrtxtProductID
        '
        Me.XrtxtProductID.Location = New System.Drawing.Point(167, 45)
        Me.XrtxtProductID.Name = "XrtxtProductID"
        Me.XrtxtProductID.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtProductID.Text = ""
        Me.XrtxtProductID.Tag = "_ProductID"
        Me.XrtxtProductID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblProductName
        '
        Me.XrlblProductName.Location = New System.Drawing.Point(3, 67)
        Me.XrlblProductName.Name = "XrlblProductName"
        Me.XrlblProductName.Size = New System.Drawing.Size(160, 19)
        Me.XrlblProductName.Text = "Product Name"
        Me.XrlblProductName.Tag = "ID_cap_Product_ProductName"
        Me.XrlblProductName.ParentStyleUsing.UseFont = False
        Me.XrlblProductName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinProductName
        '
        Me.XrlinProductName.Location = New System.Drawing.Point(167, 86)
        Me.XrlinProductName.Name = "XrlinProductName"
        Me.XrlinProductName.Size = New System.Drawing.Size(160, 1)
        Me.XrlinProductName.LineWidth = 1
        '
        'XrtxtProductName
        '
        Me.XrtxtProductName.Location = New System.Drawing.Point(167, 67)
        Me.XrtxtProductName.Name = "XrtxtProductName"
        Me.XrtxtProductName.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtProductName.Text = ""
        Me.XrtxtProductName.Tag = "_ProductName"
        Me.XrtxtProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblQuantityPerUnit
        '
        Me.XrlblQuantityPerUnit.Location = New System.Drawing.Point(3, 88)
        Me.XrlblQuantityPerUnit.Name = "XrlblQuantityPerUnit"
        Me.XrlblQuantityPerUnit.Size = New System.Drawing.Size(160, 19)
        Me.XrlblQuantityPerUnit.Text = "Qty Per Unit"
        Me.XrlblQuantityPerUnit.Tag = "ID_cap_Product_QuantityPerUnit"
        Me.XrlblQuantityPerUnit.ParentStyleUsing.UseFont = False
        Me.XrlblQuantityPerUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinQuantityPerUnit
        '
        Me.XrlinQuantityPerUnit.Location = New System.Drawing.Point(167, 107)
        Me.XrlinQuantityPerUnit.Name = "XrlinQuantityPerUnit"
        Me.XrlinQuantityPerUnit.Size = New System.Drawing.Size(160, 1)
        Me.XrlinQuantityPerUnit.LineWidth = 1
        '
        'XrtxtQuantityPerUnit
        '
        Me.XrtxtQuantityPerUnit.Location = New System.Drawing.Point(167, 88)
        Me.XrtxtQuantityPerUnit.Name = "XrtxtQuantityPerUnit"
        Me.XrtxtQuantityPerUnit.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtQuantityPerUnit.Text = ""
        Me.XrtxtQuantityPerUnit.Tag = "_QuantityPerUnit"
        Me.XrtxtQuantityPerUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblReorderLevel
        '
        Me.XrlblReorderLevel.Location = New System.Drawing.Point(3, 109)
        Me.XrlblReorderLevel.Name = "XrlblReorderLevel"
        Me.XrlblReorderLevel.Size = New System.Drawing.Size(160, 19)
        Me.XrlblReorderLevel.Text = "Reorder Level"
        Me.XrlblReorderLevel.Tag = "ID_cap_Product_ReorderLevel"
        Me.XrlblReorderLevel.ParentStyleUsing.UseFont = False
        Me.XrlblReorderLevel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinReorderLevel
        '
        Me.XrlinReorderLevel.Location = New System.Drawing.Point(167, 128)
        Me.XrlinReorderLevel.Name = "XrlinReorderLevel"
        Me.XrlinReorderLevel.Size = New System.Drawing.Size(160, 1)
        Me.XrlinReorderLevel.LineWidth = 1
        '
        'XrtxtReorderLevel
        '
        Me.XrtxtReorderLevel.Location = New System.Drawing.Point(167, 109)
        Me.XrtxtReorderLevel.Name = "XrtxtReorderLevel"
        Me.XrtxtReorderLevel.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtReorderLevel.Text = ""
        Me.XrtxtReorderLevel.Tag = "_ReorderLevel"
        Me.XrtxtReorderLevel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlblSupplierID
        '
        Me.XrlblSupplierID.Location = New System.Drawing.Point(3, 131)
        Me.XrlblSupplierID.Name = "XrlblSupplierID"
        Me.XrlblSupplierID.Size = New System.Drawing.Size(160, 19)
        Me.XrlblSupplierID.Text = "Supplier"
        Me.XrlblSupplierID.Tag = "ID_cap_Product_SupplierID"
        Me.XrlblSupplierID.ParentStyleUsing.UseFont = False
        Me.XrlblSupplierID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinSupplierID
        '
        Me.XrlinSupplierID.Location = New System.Drawing.Point(167, 150)
        Me.XrlinSupplierID.Name = "XrlinSupplierID"
        Me.XrlinSupplierID.Size = New System.Drawing.Size(160, 1)
        Me.XrlinSupplierID.LineWidth = 1
        '
        'XrtxtSupplierID
        '
        Me.XrtxtSupplierID.Location = New System.Drawing.Point(167, 131)
        Me.XrtxtSupplierID.Name = "XrtxtSupplierID"
        Me.XrtxtSupplierID.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtSupplierID.Text = ""
        Me.XrtxtSupplierID.Tag = "_SupplierID"
        Me.XrtxtSupplierID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblUnitPrice
        '
        Me.XrlblUnitPrice.Location = New System.Drawing.Point(3, 152)
        Me.XrlblUnitPrice.Name = "XrlblUnitPrice"
        Me.XrlblUnitPrice.Size = New System.Drawing.Size(160, 19)
        Me.XrlblUnitPrice.Text = "Unit Price"
        Me.XrlblUnitPrice.Tag = "ID_cap_Product_UnitPrice"
        Me.XrlblUnitPrice.ParentStyleUsing.UseFont = False
        Me.XrlblUnitPrice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinUnitPrice
        '
        Me.XrlinUnitPrice.Location = New System.Drawing.Point(167, 171)
        Me.XrlinUnitPrice.Name = "XrlinUnitPrice"
        Me.XrlinUnitPrice.Size = New System.Drawing.Size(160, 1)
        Me.XrlinUnitPrice.LineWidth = 1
        '
        'XrtxtUnitPrice
        '
        Me.XrtxtUnitPrice.Location = New System.Drawing.Point(167, 152)
        Me.XrtxtUnitPrice.Name = "XrtxtUnitPrice"
        Me.XrtxtUnitPrice.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtUnitPrice.Text = ""
        Me.XrtxtUnitPrice.Tag = "_UnitPrice"
        Me.XrtxtUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlblUnitsInStock
        '
        Me.XrlblUnitsInStock.Location = New System.Drawing.Point(3, 173)
        Me.XrlblUnitsInStock.Name = "XrlblUnitsInStock"
        Me.XrlblUnitsInStock.Size = New System.Drawing.Size(160, 19)
        Me.XrlblUnitsInStock.Text = "# In Stock"
        Me.XrlblUnitsInStock.Tag = "ID_cap_Product_UnitsInStock"
        Me.XrlblUnitsInStock.ParentStyleUsing.UseFont = False
        Me.XrlblUnitsInStock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinUnitsInStock
        '
        Me.XrlinUnitsInStock.Location = New System.Drawing.Point(167, 192)
        Me.XrlinUnitsInStock.Name = "XrlinUnitsInStock"
        Me.XrlinUnitsInStock.Size = New System.Drawing.Size(160, 1)
        Me.XrlinUnitsInStock.LineWidth = 1
        '
        'XrtxtUnitsInStock
        '
        Me.XrtxtUnitsInStock.Location = New System.Drawing.Point(167, 173)
        Me.XrtxtUnitsInStock.Name = "XrtxtUnitsInStock"
        Me.XrtxtUnitsInStock.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtUnitsInStock.Text = ""
        Me.XrtxtUnitsInStock.Tag = "_UnitsInStock"
        Me.XrtxtUnitsInStock.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlblUnitsOnOrder
        '
        Me.XrlblUnitsOnOrder.Location = New System.Drawing.Point(3, 195)
        Me.XrlblUnitsOnOrder.Name = "XrlblUnitsOnOrder"
        Me.XrlblUnitsOnOrder.Size = New System.Drawing.Size(160, 19)
        Me.XrlblUnitsOnOrder.Text = "# On Order"
        Me.XrlblUnitsOnOrder.Tag = "ID_cap_Product_UnitsOnOrder"
        Me.XrlblUnitsOnOrder.ParentStyleUsing.UseFont = False
        Me.XrlblUnitsOnOrder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinUnitsOnOrder
        '
        Me.XrlinUnitsOnOrder.Location = New System.Drawing.Point(167, 214)
        Me.XrlinUnitsOnOrder.Name = "XrlinUnitsOnOrder"
        Me.XrlinUnitsOnOrder.Size = New System.Drawing.Size(160, 1)
        Me.XrlinUnitsOnOrder.LineWidth = 1
        '
        'XrtxtUnitsOnOrder
        '
        Me.XrtxtUnitsOnOrder.Location = New System.Drawing.Point(167, 195)
        Me.XrtxtUnitsOnOrder.Name = "XrtxtUnitsOnOrder"
        Me.XrtxtUnitsOnOrder.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtUnitsOnOrder.Text = ""
        Me.XrtxtUnitsOnOrder.Tag = "_UnitsOnOrder"
        Me.XrtxtUnitsOnOrder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinOrderDetail_
        '
        Me.XrlinOrderDetail_.Location = New System.Drawing.Point(3, 243)
        Me.XrlinOrderDetail_.Name = "XrlinOrderDetail_"
        Me.XrlinOrderDetail_.Size = New System.Drawing.Size(667, 1)
        Me.XrlinOrderDetail_.LineWidth = 1
        '
        'XrsrOrderDetail
        '
        Me.XrsrOrderDetail.Location = New System.Drawing.Point(3, 269)
        Me.XrsrOrderDetail.Name = "XrsrOrderDetail"
        Me.XrsrOrderDetail.Tag = ""
        '
        'XrlblOrderDetail_
        '
        Me.XrlblOrderDetail_.Location = New System.Drawing.Point(3, 243)
        Me.XrlblOrderDetail_.Name = "XrlblOrderDetail_"
        Me.XrlblOrderDetail_.Size = New System.Drawing.Size(161, 26)
        Me.XrlblOrderDetail_.Text = "Order Details"
        Me.XrlblOrderDetail_.Tag = "ID_cap_OrderDetails"
        Me.XrlblOrderDetail_.StyleName = "Heading2"
        '
        'XrPageBreak1
        '
        Me.XrPageBreak1.Location = New System.Drawing.Point(9, 396)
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
        Me.XrReportFooter.Height = CType("0", Integer)
        Me.XrReportFooter.Name = "XrReportFooter"
        '
        'rptProduct
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", StyleSheetItem1)
        Me.StyleSheet.Add("Heading1", StyleSheetItem2)
        Me.StyleSheet.Add("Heading2", StyleSheetItem3)
        Me.StyleSheet.Add("Heading3", StyleSheetItem4)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    Private WithEvents XrlblCategoryID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCategoryID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCategoryID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblDiscontinued As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinDiscontinued As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrchkDiscontinued As DevExpress.XtraReports.UI.XRCheckBox
    Private WithEvents XrlblProductID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinProductID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtProductID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblProductName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinProductName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtProductName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblQuantityPerUnit As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinQuantityPerUnit As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtQuantityPerUnit As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblReorderLevel As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinReorderLevel As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtReorderLevel As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblSupplierID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinSupplierID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtSupplierID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblUnitPrice As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinUnitPrice As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtUnitPrice As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblUnitsInStock As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinUnitsInStock As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtUnitsInStock As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblUnitsOnOrder As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinUnitsOnOrder As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtUnitsOnOrder As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinOrderDetail_ As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrsrOrderDetail As DevExpress.XtraReports.UI.Subreport
    Private WithEvents XrlblOrderDetail_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand

#End Region
End Class
