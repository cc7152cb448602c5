' Defines a DevExpress report layout that groups order-detail colour rows under a captioned
' header. Both constructors reach InitializeComponent, which creates every band and control, sets
' their positions, adds the seven bands in header-to-footer order and registers four named styles,
' all between BeginInit and EndInit. The detail labels start with empty text, and nothing shown
' binds or fills them.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

''' <summary>
''' Lays out one report section that uses three bands; the report and page headers and footers are
''' all zero height. A group header with a dark grey fill holds three bold, centred captions at x 0,
''' 73 and 147, each 67 wide. The detail band repeats the same columns: colour on the left, quantity
''' and line number on the right. An empty footer 18 high leaves a gap after each group. Caption
''' tags start with "ID_cap_" and value tags with an underscore, but no code here reads either kind.
''' </summary>
Public Class rptOrderDetailColor_OrderDetail
    Inherits XtraReportDerived

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Builds the bands first, then adds the report to the container, so disposing the container
    ''' also disposes the report.
    ''' </summary>
    Public Sub New(ByVal Container As IContainer)
        ' MyClass binds to this class's own parameterless constructor, even if a subclass
        ' overrides it.
        MyClass.New()
        Container.Add(Me)
    End Sub

    ''' <summary>
    ''' A report built here joins no container, so its owner must dispose of it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The base call runs even when no components exist.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Dispose(False) comes from finalisation, when other managed objects must not be touched.
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'This reference is required by the Visual Designer.
    Private components As IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Designer.  Do not modify it using the code editor.
#Region " Private Variables "
    ''' <summary>
    ''' These bands have zero height and no controls, so they stay in Bands but print nothing.
    ''' </summary>
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Its grey fill applies only because UseBackColor is False on the parent style.
    ''' </summary>
    Private WithEvents XrghOrderDetailColor As DevExpress.XtraReports.UI.GroupHeaderBand
    ''' <summary>
    ''' Columns are 67 wide with 6-unit gaps (0 to 67, 73 to 140, 147 to 214), so widening one means
    ''' shifting the later x values.
    ''' </summary>
    Private WithEvents XrlblColor As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblQty As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblLineID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Each value label and its rule reuse their caption's x and width, so move all three together.
    ''' </summary>
    Private WithEvents XrtxtColor As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Each rule sits at y 19, just under its 19-high value label.
    ''' </summary>
    Private WithEvents XrlinColor As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtQty As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinQty As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtLineID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' This rule is 66 wide and ends at 213, while its label ends at 214.
    ''' </summary>
    Private WithEvents XrlinLineID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrgfOrderDetailColor As DevExpress.XtraReports.UI.GroupFooterBand
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
#End Region

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim XrControlStyle1 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle2 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle3 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle4 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrghOrderDetailColor = New DevExpress.XtraReports.UI.GroupHeaderBand
        Me.XrlblColor = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblQty = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblLineID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrtxtColor = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinColor = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtQty = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinQty = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtLineID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinLineID = New DevExpress.XtraReports.UI.XRLine
        Me.XrgfOrderDetailColor = New DevExpress.XtraReports.UI.GroupFooterBand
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
        'XrghOrderDetailColor
        '
        Me.XrghOrderDetailColor.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblColor, Me.XrlblQty, Me.XrlblLineID})
        Me.XrghOrderDetailColor.Height = 26
        Me.XrghOrderDetailColor.Name = "XrghOrderDetailColor"
        Me.XrghOrderDetailColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrghOrderDetailColor.ParentStyleUsing.UseBackColor = False
        '
        'XrlblColor
        '
        Me.XrlblColor.Location = New System.Drawing.Point(0, 5)
        Me.XrlblColor.Name = "XrlblColor"
        Me.XrlblColor.Size = New System.Drawing.Size(67, 19)
        Me.XrlblColor.Text = "Color"
        Me.XrlblColor.Tag = "ID_cap_OrderDetailColor_Color"
        Me.XrlblColor.ParentStyleUsing.UseFont = False
        Me.XrlblColor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblColor.ParentStyleUsing.UseForeColor = False
        Me.XrlblColor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblQty
        '
        Me.XrlblQty.Location = New System.Drawing.Point(73, 5)
        Me.XrlblQty.Name = "XrlblQty"
        Me.XrlblQty.Size = New System.Drawing.Size(67, 19)
        Me.XrlblQty.Text = "Qty"
        Me.XrlblQty.Tag = "ID_cap_OrderDetailColor_Qty"
        Me.XrlblQty.ParentStyleUsing.UseFont = False
        Me.XrlblQty.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblQty.ParentStyleUsing.UseForeColor = False
        Me.XrlblQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblLineID
        '
        Me.XrlblLineID.Location = New System.Drawing.Point(147, 5)
        Me.XrlblLineID.Name = "XrlblLineID"
        Me.XrlblLineID.Size = New System.Drawing.Size(67, 19)
        Me.XrlblLineID.Text = "Line ID"
        Me.XrlblLineID.Tag = "ID_cap_OrderDetailColor_LineID"
        Me.XrlblLineID.ParentStyleUsing.UseFont = False
        Me.XrlblLineID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblLineID.ParentStyleUsing.UseForeColor = False
        Me.XrlblLineID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblLineID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtColor, Me.XrlinColor, Me.XrtxtQty, Me.XrlinQty, Me.XrtxtLineID, Me.XrlinLineID})
        Me.XrDetail.Height = 24
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtColor
        '
        Me.XrtxtColor.Location = New System.Drawing.Point(0, 0)
        Me.XrtxtColor.Name = "XrtxtColor"
        Me.XrtxtColor.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtColor.Text = ""
        Me.XrtxtColor.Tag = "_Color"
        Me.XrtxtColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinColor
        '
        Me.XrlinColor.Location = New System.Drawing.Point(0, 19)
        Me.XrlinColor.Size = New System.Drawing.Size(67, 1)
        Me.XrlinColor.Name = "XrlinColor"
        Me.XrlinColor.LineWidth = 1
        '
        'XrtxtQty
        '
        Me.XrtxtQty.Location = New System.Drawing.Point(73, 0)
        Me.XrtxtQty.Name = "XrtxtQty"
        Me.XrtxtQty.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtQty.Text = ""
        Me.XrtxtQty.Tag = "_Qty"
        Me.XrtxtQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinQty
        '
        Me.XrlinQty.Location = New System.Drawing.Point(73, 19)
        Me.XrlinQty.Size = New System.Drawing.Size(67, 1)
        Me.XrlinQty.Name = "XrlinQty"
        Me.XrlinQty.LineWidth = 1
        '
        'XrtxtLineID
        '
        Me.XrtxtLineID.Location = New System.Drawing.Point(147, 0)
        Me.XrtxtLineID.Name = "XrtxtLineID"
        Me.XrtxtLineID.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtLineID.Text = ""
        Me.XrtxtLineID.Tag = "_LineID"
        Me.XrtxtLineID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinLineID
        '
        Me.XrlinLineID.Location = New System.Drawing.Point(147, 19)
        Me.XrlinLineID.Size = New System.Drawing.Size(66, 1)
        Me.XrlinLineID.Name = "XrlinLineID"
        Me.XrlinLineID.LineWidth = 1
        '
        'XrgfOrderDetailColor
        '
        Me.XrgfOrderDetailColor.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {})
        Me.XrgfOrderDetailColor.Height = 18
        Me.XrgfOrderDetailColor.Name = "XrgfOrderDetailColor"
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
        'rptOrderDetailColor_OrderDetail
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrghOrderDetailColor, Me.XrDetail, Me.XrgfOrderDetailColor, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", XrControlStyle1)
        Me.StyleSheet.Add("Heading1", XrControlStyle2)
        Me.StyleSheet.Add("Heading2", XrControlStyle3)
        Me.StyleSheet.Add("Heading3", XrControlStyle4)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region


End Class
