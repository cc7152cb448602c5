''' <summary>
''' Lays out a banded report in which a titled report header prints once and a page header of white
''' bold captions on a gray band repeats on each page. A detail band prints one underlined row of
''' five labels per record, and a page footer prints page numbering and a print-date caption. Every
''' detail label starts with empty text and a Tag such as "_OrderID", and nothing in this class
''' binds them to data. Captions and detail cells share X positions and widths, so changing a column
''' means moving both.
''' </summary>
Public Class rptOrderDetails
    Inherits NorthWindUI.XtraReportDerived

    ''' <summary>
    ''' Runs the parameterless constructor first so the bands exist, then registers with the
    ''' container, which then takes part in disposing the report.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)

    End Sub

    ''' <summary>
    ''' Builds every band and control through InitializeComponent and registers four styles: Normal,
    ''' Heading1, Heading2 and Heading3. Only Heading1 is used, by the title label.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Nothing here assigns components, so the null check keeps this from failing, and the base
        ' Dispose still runs afterwards.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Only Dispose reads this field, and only after testing it for Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The band is 53 high. The title label fills Y 3 to 41 with a rule above it at Y 0 and two
    ''' rules below it at Y 41 and 45, giving a double underline. All of these are 400 wide.
    ''' </summary>
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The band is 27 high with a gray 105,105,105 fill. UseBackColor is False so that this fill is
    ''' used instead of the inherited style's back color. The 19-high captions start at Y 3 and end
    ''' at Y 22.
    ''' </summary>
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Caption X positions 9, 116, 289, 423 and 556 match the detail cells.
    ''' </summary>
    Private WithEvents XrlblOrderID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblProductID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblQuantity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblUnitPrice As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblDiscount As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The band is 24 high. Each cell is 19 high at Y 0 and has a 1-high line at Y 19 with the same
    ''' X position.
    ''' </summary>
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    Private WithEvents XrtxtOrderID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinOrderID As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The product cell is the only detail cell with centered text; the other four are
    ''' right-aligned.
    ''' </summary>
    Private WithEvents XrtxtProductID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinProductID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtQuantity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinQuantity As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtUnitPrice As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinUnitPrice As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtDiscount As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinDiscount As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The band is 24 high, with a 2-wide rule at Y 0 and all text from Y 6 to 24.
    ''' </summary>
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    ''' <summary>
    ''' Footer text reads "Page", page, "of", count by X positions 0, 42, 78 and 96, with the date
    ''' caption at 443.
    ''' </summary>
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' At 683 wide, this rule runs past the last column, which ends at 556 + 120 = 676.
    ''' </summary>
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' This label and the page count label have empty text and the Tag "_", and nothing in this
    ''' class fills them.
    ''' </summary>
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Right-aligned within 0 to 42, so "Page" sits against the centered number that starts at 42.
    ''' </summary>
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Added with zero height and no controls.
    ''' </summary>
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim XrStyle1 As New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim XrStyle2 As New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrStyle3 As New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrStyle4 As New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrlblOrderID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblProductID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblQuantity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblUnitPrice = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblDiscount = New DevExpress.XtraReports.UI.XRLabel
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrtxtOrderID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinOrderID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtProductID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinProductID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtQuantity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinQuantity = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtUnitPrice = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinUnitPrice = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtDiscount = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinDiscount = New DevExpress.XtraReports.UI.XRLine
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
        Me.XrReportHeader.Height = 53
        Me.XrReportHeader.Name = "XrReportHeader"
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
        Me.XrlblReportHeader.Text = "Order Details"
        Me.XrlblReportHeader.Tag = "ID_cap_OrderDetails"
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
        'XrPageHeader
        '
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblOrderID, Me.XrlblProductID, Me.XrlblQuantity, Me.XrlblUnitPrice, Me.XrlblDiscount})
        Me.XrPageHeader.Height = 27
        Me.XrPageHeader.Name = "XrPageHeader"
        Me.XrPageHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrPageHeader.ParentStyleUsing.UseBackColor = False
        '
        'XrlblOrderID
        '
        Me.XrlblOrderID.Location = New System.Drawing.Point(9, 3)
        Me.XrlblOrderID.Name = "XrlblOrderID"
        Me.XrlblOrderID.Size = New System.Drawing.Size(100, 19)
        Me.XrlblOrderID.Text = "Order ID"
        Me.XrlblOrderID.Tag = "ID_cap_OrderDetail_OrderID"
        Me.XrlblOrderID.ParentStyleUsing.UseFont = False
        Me.XrlblOrderID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblOrderID.ParentStyleUsing.UseForeColor = False
        Me.XrlblOrderID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblOrderID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblProductID
        '
        Me.XrlblProductID.Location = New System.Drawing.Point(116, 3)
        Me.XrlblProductID.Name = "XrlblProductID"
        Me.XrlblProductID.Size = New System.Drawing.Size(167, 19)
        Me.XrlblProductID.Text = "Product"
        Me.XrlblProductID.Tag = "ID_cap_OrderDetail_ProductID"
        Me.XrlblProductID.ParentStyleUsing.UseFont = False
        Me.XrlblProductID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblProductID.ParentStyleUsing.UseForeColor = False
        Me.XrlblProductID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblProductID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblQuantity
        '
        Me.XrlblQuantity.Location = New System.Drawing.Point(289, 3)
        Me.XrlblQuantity.Name = "XrlblQuantity"
        Me.XrlblQuantity.Size = New System.Drawing.Size(127, 19)
        Me.XrlblQuantity.Text = "Quantity"
        Me.XrlblQuantity.Tag = "ID_cap_OrderDetail_Quantity"
        Me.XrlblQuantity.ParentStyleUsing.UseFont = False
        Me.XrlblQuantity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblQuantity.ParentStyleUsing.UseForeColor = False
        Me.XrlblQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblUnitPrice
        '
        Me.XrlblUnitPrice.Location = New System.Drawing.Point(423, 3)
        Me.XrlblUnitPrice.Name = "XrlblUnitPrice"
        Me.XrlblUnitPrice.Size = New System.Drawing.Size(127, 19)
        Me.XrlblUnitPrice.Text = "Unit Price"
        Me.XrlblUnitPrice.Tag = "ID_cap_OrderDetail_UnitPrice"
        Me.XrlblUnitPrice.ParentStyleUsing.UseFont = False
        Me.XrlblUnitPrice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblUnitPrice.ParentStyleUsing.UseForeColor = False
        Me.XrlblUnitPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblDiscount
        '
        Me.XrlblDiscount.Location = New System.Drawing.Point(556, 3)
        Me.XrlblDiscount.Name = "XrlblDiscount"
        Me.XrlblDiscount.Size = New System.Drawing.Size(120, 19)
        Me.XrlblDiscount.Text = "Discount"
        Me.XrlblDiscount.Tag = "ID_cap_OrderDetail_Discount"
        Me.XrlblDiscount.ParentStyleUsing.UseFont = False
        Me.XrlblDiscount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblDiscount.ParentStyleUsing.UseForeColor = False
        Me.XrlblDiscount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtOrderID, Me.XrlinOrderID, Me.XrtxtProductID, Me.XrlinProductID, Me.XrtxtQuantity, Me.XrlinQuantity, Me.XrtxtUnitPrice, Me.XrlinUnitPrice, Me.XrtxtDiscount, Me.XrlinDiscount})
        Me.XrDetail.Height = 24
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtOrderID
        '
        Me.XrtxtOrderID.Location = New System.Drawing.Point(9, 0)
        Me.XrtxtOrderID.Name = "XrtxtOrderID"
        Me.XrtxtOrderID.Size = New System.Drawing.Size(100, 19)
        Me.XrtxtOrderID.Text = ""
        Me.XrtxtOrderID.Tag = "_OrderID"
        Me.XrtxtOrderID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinOrderID
        '
        Me.XrlinOrderID.Location = New System.Drawing.Point(9, 19)
        Me.XrlinOrderID.Name = "XrlinOrderID"
        Me.XrlinOrderID.Size = New System.Drawing.Size(100, 1)
        Me.XrlinOrderID.LineWidth = 1
        '
        'XrtxtProductID
        '
        Me.XrtxtProductID.Location = New System.Drawing.Point(116, 0)
        Me.XrtxtProductID.Name = "XrtxtProductID"
        Me.XrtxtProductID.Size = New System.Drawing.Size(167, 19)
        Me.XrtxtProductID.Text = ""
        Me.XrtxtProductID.Tag = "_ProductID"
        Me.XrtxtProductID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlinProductID
        '
        Me.XrlinProductID.Location = New System.Drawing.Point(116, 19)
        Me.XrlinProductID.Name = "XrlinProductID"
        Me.XrlinProductID.Size = New System.Drawing.Size(167, 1)
        Me.XrlinProductID.LineWidth = 1
        '
        'XrtxtQuantity
        '
        Me.XrtxtQuantity.Location = New System.Drawing.Point(289, 0)
        Me.XrtxtQuantity.Name = "XrtxtQuantity"
        Me.XrtxtQuantity.Size = New System.Drawing.Size(127, 19)
        Me.XrtxtQuantity.Text = ""
        Me.XrtxtQuantity.Tag = "_Quantity"
        Me.XrtxtQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinQuantity
        '
        Me.XrlinQuantity.Location = New System.Drawing.Point(289, 19)
        Me.XrlinQuantity.Name = "XrlinQuantity"
        Me.XrlinQuantity.Size = New System.Drawing.Size(127, 1)
        Me.XrlinQuantity.LineWidth = 1
        '
        'XrtxtUnitPrice
        '
        Me.XrtxtUnitPrice.Location = New System.Drawing.Point(423, 0)
        Me.XrtxtUnitPrice.Name = "XrtxtUnitPrice"
        Me.XrtxtUnitPrice.Size = New System.Drawing.Size(127, 19)
        Me.XrtxtUnitPrice.Text = ""
        Me.XrtxtUnitPrice.Tag = "_UnitPrice"
        Me.XrtxtUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinUnitPrice
        '
        Me.XrlinUnitPrice.Location = New System.Drawing.Point(423, 19)
        Me.XrlinUnitPrice.Name = "XrlinUnitPrice"
        Me.XrlinUnitPrice.Size = New System.Drawing.Size(126, 1)
        Me.XrlinUnitPrice.LineWidth = 1
        '
        'XrtxtDiscount
        '
        Me.XrtxtDiscount.Location = New System.Drawing.Point(556, 0)
        Me.XrtxtDiscount.Name = "XrtxtDiscount"
        Me.XrtxtDiscount.Size = New System.Drawing.Size(120, 19)
        Me.XrtxtDiscount.Text = ""
        Me.XrtxtDiscount.Tag = "_Discount"
        Me.XrtxtDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinDiscount
        '
        Me.XrlinDiscount.Location = New System.Drawing.Point(556, 19)
        Me.XrlinDiscount.Name = "XrlinDiscount"
        Me.XrlinDiscount.Size = New System.Drawing.Size(120, 1)
        Me.XrlinDiscount.LineWidth = 1
        '
        'XrPageFooter
        '
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
        Me.XrPageFooter.Height = 24
        Me.XrPageFooter.Name = "XrPageFooter"
        '
        'XrlblPrintDate_
        '
        Me.XrlblPrintDate_.Location = New System.Drawing.Point(443, 6)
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
        Me.XrLine4.Size = New System.Drawing.Size(683, 2)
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
        'rptOrderDetails
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", XrStyle1)
        Me.StyleSheet.Add("Heading1", XrStyle2)
        Me.StyleSheet.Add("Heading2", XrStyle3)
        Me.StyleSheet.Add("Heading3", XrStyle4)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
