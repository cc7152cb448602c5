' Defines a report that prints order detail rows in four columns: order ID, quantity, unit price
' and discount. A gray group header carries white bold captions, the detail band carries
' right-aligned value labels each underlined by a 1-pixel line, and an empty group footer adds
' space between groups. The value labels start with empty Text, and nothing in this class binds
' them to data. Four named styles go into the style sheet: Normal at Arial 9.75 and three bold
' headings at 16, 14 and 13 points.
Imports VelreLor.Windows11
Imports DevExpress.XtraReports.UI
''' <summary>
''' All layout is built in InitializeComponent, and the Tag strings it sets are not read
''' anywhere in this class.
''' </summary>
Public Class rptOrderDetail_Product
    Inherits XtraReportDerived

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Chains to the parameterless constructor first, so the bands exist before the report
    ''' joins the container; a Nothing container throws at Add.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    ''' <summary>
    ''' InitializeComponent creates every band and control, so the WithEvents fields stay Nothing
    ''' until it returns.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the components container is released here; the base Dispose runs whether or not
        ' disposing is True.
        If disposing Then
            ' components is not assigned anywhere in this class, so this check keeps Dispose from
            ' calling into Nothing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Captions and values share the x positions 0, 107, 240 and 373, so moving a column means
    ''' changing its caption, value and line together.
    ''' </summary>
    Private WithEvents XrghOrderDetail As DevExpress.XtraReports.UI.GroupHeaderBand
    ''' <summary>
    ''' Captions sit at y = 5 in the 26-high header, so a 19-high label ends at 24 and leaves 2
    ''' pixels below it. Widths 100, 127, 127 and 120 leave gaps of 7, 6 and 6, and the last column
    ''' ends at 493.
    ''' </summary>
    Private WithEvents XrlblOrderID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblQuantity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblUnitPrice As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblDiscount As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Height 24 holds a 19-pixel value label at y = 0, its line at y = 19, and 4 pixels of
    ''' gap.
    ''' </summary>
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    Private WithEvents XrtxtOrderID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinOrderID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtQuantity As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The quantity line is 126 wide, one pixel short of its 127-wide value label, while the other
    ''' lines match their labels' widths.
    ''' </summary>
    Private WithEvents XrlinQuantity As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtUnitPrice As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinUnitPrice As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtDiscount As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinDiscount As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Has no controls; its height of 18 only adds space after each group.
    ''' </summary>
    Private WithEvents XrgfOrderDetail As DevExpress.XtraReports.UI.GroupFooterBand
    ''' <summary>
    ''' Page footer and report footer, like both headers, have height 0 and no controls, so they
    ''' print nothing.
    ''' </summary>
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    ''' <summary>
    ''' InitializeComponent adds the bands in order from report header to report footer and
    ''' registers the four styles by name.
    ''' </summary>
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim XrControlStyle1 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle2 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle3 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle4 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrghOrderDetail = New DevExpress.XtraReports.UI.GroupHeaderBand
        Me.XrlblOrderID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblQuantity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblUnitPrice = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblDiscount = New DevExpress.XtraReports.UI.XRLabel
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrtxtOrderID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinOrderID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtQuantity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinQuantity = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtUnitPrice = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinUnitPrice = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtDiscount = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinDiscount = New DevExpress.XtraReports.UI.XRLine
        Me.XrgfOrderDetail = New DevExpress.XtraReports.UI.GroupFooterBand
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
        'XrghOrderDetail
        '
        Me.XrghOrderDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblOrderID, Me.XrlblQuantity, Me.XrlblUnitPrice, Me.XrlblDiscount})
        Me.XrghOrderDetail.Height = 26
        Me.XrghOrderDetail.Name = "XrghOrderDetail"
        Me.XrghOrderDetail.BackColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(105, Byte), CType(105, Byte))
        Me.XrghOrderDetail.ParentStyleUsing.UseBackColor = False
        '
        'XrlblOrderID
        '
        Me.XrlblOrderID.Location = New System.Drawing.Point(0, 5)
        Me.XrlblOrderID.Name = "XrlblOrderID"
        Me.XrlblOrderID.Size = New System.Drawing.Size(100, 19)
        Me.XrlblOrderID.Text = "Order ID"
        Me.XrlblOrderID.Tag = "ID_cap_OrderDetail_OrderID"
        Me.XrlblOrderID.ParentStyleUsing.UseFont = False
        Me.XrlblOrderID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblOrderID.ParentStyleUsing.UseForeColor = False
        Me.XrlblOrderID.ForeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(255, Byte))
        Me.XrlblOrderID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblQuantity
        '
        Me.XrlblQuantity.Location = New System.Drawing.Point(107, 5)
        Me.XrlblQuantity.Name = "XrlblQuantity"
        Me.XrlblQuantity.Size = New System.Drawing.Size(127, 19)
        Me.XrlblQuantity.Text = "Quantity"
        Me.XrlblQuantity.Tag = "ID_cap_OrderDetail_Quantity"
        Me.XrlblQuantity.ParentStyleUsing.UseFont = False
        Me.XrlblQuantity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblQuantity.ParentStyleUsing.UseForeColor = False
        Me.XrlblQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(255, Byte))
        Me.XrlblQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblUnitPrice
        '
        Me.XrlblUnitPrice.Location = New System.Drawing.Point(240, 5)
        Me.XrlblUnitPrice.Name = "XrlblUnitPrice"
        Me.XrlblUnitPrice.Size = New System.Drawing.Size(127, 19)
        Me.XrlblUnitPrice.Text = "Unit Price"
        Me.XrlblUnitPrice.Tag = "ID_cap_OrderDetail_UnitPrice"
        Me.XrlblUnitPrice.ParentStyleUsing.UseFont = False
        Me.XrlblUnitPrice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblUnitPrice.ParentStyleUsing.UseForeColor = False
        Me.XrlblUnitPrice.ForeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(255, Byte))
        Me.XrlblUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblDiscount
        '
        Me.XrlblDiscount.Location = New System.Drawing.Point(373, 5)
        Me.XrlblDiscount.Name = "XrlblDiscount"
        Me.XrlblDiscount.Size = New System.Drawing.Size(120, 19)
        Me.XrlblDiscount.Text = "Discount"
        Me.XrlblDiscount.Tag = "ID_cap_OrderDetail_Discount"
        Me.XrlblDiscount.ParentStyleUsing.UseFont = False
        Me.XrlblDiscount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblDiscount.ParentStyleUsing.UseForeColor = False
        Me.XrlblDiscount.ForeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(255, Byte))
        Me.XrlblDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtOrderID, Me.XrlinOrderID, Me.XrtxtQuantity, Me.XrlinQuantity, Me.XrtxtUnitPrice, Me.XrlinUnitPrice, Me.XrtxtDiscount, Me.XrlinDiscount})
        Me.XrDetail.Height = 24
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtOrderID
        '
        Me.XrtxtOrderID.Location = New System.Drawing.Point(0, 0)
        Me.XrtxtOrderID.Name = "XrtxtOrderID"
        Me.XrtxtOrderID.Size = New System.Drawing.Size(100, 19)
        Me.XrtxtOrderID.Text = ""
        Me.XrtxtOrderID.Tag = "_OrderID"
        Me.XrtxtOrderID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinOrderID
        '
        Me.XrlinOrderID.Location = New System.Drawing.Point(0, 19)
        Me.XrlinOrderID.Size = New System.Drawing.Size(100, 1)
        Me.XrlinOrderID.Name = "XrlinOrderID"
        Me.XrlinOrderID.LineWidth = 1
        '
        'XrtxtQuantity
        '
        Me.XrtxtQuantity.Location = New System.Drawing.Point(107, 0)
        Me.XrtxtQuantity.Name = "XrtxtQuantity"
        Me.XrtxtQuantity.Size = New System.Drawing.Size(127, 19)
        Me.XrtxtQuantity.Text = ""
        Me.XrtxtQuantity.Tag = "_Quantity"
        Me.XrtxtQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinQuantity
        '
        Me.XrlinQuantity.Location = New System.Drawing.Point(107, 19)
        Me.XrlinQuantity.Size = New System.Drawing.Size(126, 1)
        Me.XrlinQuantity.Name = "XrlinQuantity"
        Me.XrlinQuantity.LineWidth = 1
        '
        'XrtxtUnitPrice
        '
        Me.XrtxtUnitPrice.Location = New System.Drawing.Point(240, 0)
        Me.XrtxtUnitPrice.Name = "XrtxtUnitPrice"
        Me.XrtxtUnitPrice.Size = New System.Drawing.Size(127, 19)
        Me.XrtxtUnitPrice.Text = ""
        Me.XrtxtUnitPrice.Tag = "_UnitPrice"
        Me.XrtxtUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinUnitPrice
        '
        Me.XrlinUnitPrice.Location = New System.Drawing.Point(240, 19)
        Me.XrlinUnitPrice.Size = New System.Drawing.Size(127, 1)
        Me.XrlinUnitPrice.Name = "XrlinUnitPrice"
        Me.XrlinUnitPrice.LineWidth = 1
        '
        'XrtxtDiscount
        '
        Me.XrtxtDiscount.Location = New System.Drawing.Point(373, 0)
        Me.XrtxtDiscount.Name = "XrtxtDiscount"
        Me.XrtxtDiscount.Size = New System.Drawing.Size(120, 19)
        Me.XrtxtDiscount.Text = ""
        Me.XrtxtDiscount.Tag = "_Discount"
        Me.XrtxtDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinDiscount
        '
        Me.XrlinDiscount.Location = New System.Drawing.Point(373, 19)
        Me.XrlinDiscount.Size = New System.Drawing.Size(120, 1)
        Me.XrlinDiscount.Name = "XrlinDiscount"
        Me.XrlinDiscount.LineWidth = 1
        '
        'XrgfOrderDetail
        '
        Me.XrgfOrderDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrgfOrderDetail.Height = 18
        Me.XrgfOrderDetail.Name = "XrgfOrderDetail"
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
        'rptOrderDetail_Product
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrghOrderDetail, Me.XrDetail, Me.XrgfOrderDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", XrControlStyle1)
        Me.StyleSheet.Add("Heading1", XrControlStyle2)
        Me.StyleSheet.Add("Heading2", XrControlStyle3)
        Me.StyleSheet.Add("Heading3", XrControlStyle4)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
