' Lays out a printed list of order detail serial numbers as a DevExpress report. Both constructors
' lead to InitializeComponent, which creates every band and control, places them in pixels, and
' registers four Arial styles (Normal 9.75, Heading1 16 bold, Heading2 14 bold, Heading3 13 bold)
' between BeginInit and EndInit. The class has no data binding or event code of its own: detail
' and page-number labels keep empty Text, and captions and value labels carry Tag strings.
Imports System.Drawing.Printing
Imports VelreLor.Windows11
Imports VelreLor.Configuration11
Imports VelreLor.UserInterface.Layout11
Imports VelreLor.BusinessObject11
Imports CSLA.Core.Bindablebase11
Imports CSLA11 = CSLA
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

''' <summary>
''' Report layout with five bands (report header, page header, detail, page footer, report footer),
''' all built by InitializeComponent along with four named styles.
''' </summary>
Public Class rptOrderDetailSNs
    Inherits NorthWindUI.XtraReportDerived

#Region " Class Methods "

#Region " Constructors, Destructors "

    'CONSTRUCTORS  ------------------------------------
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' MyClass.New runs this class's own parameterless constructor, so the bands exist before
        ' the report joins the container, which can then dispose it.
        MyClass.New()
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        ' Base construction comes first, and every band field stays Nothing until
        ' InitializeComponent has run.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


    'DESTRUCTORS  ------------------------------------
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, managed components are left alone, but the base Dispose still
        ' runs in both cases.
        If disposing Then
            ' InitializeComponent never assigns components, so this Nothing check is what stops
            ' Dispose from throwing here.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Report Methods "

#End Region

#Region " Report Event Methods "

#End Region

#End Region

#Region " Class Properties "

#Region " Child Report Properties "

#End Region

#End Region

#Region " Class Events "

#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' Title block: a 2-pixel rule at y 0, the title label from y 3 to 41, then rules at y 41 and
    ''' 45, all inside the 53-high band.
    ''' </summary>
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' StyleName "Heading1" refers to a style that InitializeComponent adds at its end, which gives
    ''' Arial 16 bold.
    ''' </summary>
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Rules at y 41 and 45, each 2 high, form a double line (41–43, a 2-pixel gap, then 45–47),
    ''' leaving 6 pixels before the band's 53 edge.
    ''' </summary>
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The dark gray fill (105,105,105) has UseBackColor False, so the band's own color shows
    ''' behind the white bold captions rather than an inherited style color.
    ''' </summary>
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Captions sit at x 9, 83 and 156, the same x as the matching detail labels, so each heading
    ''' lines up with its values.
    ''' </summary>
    Private WithEvents XrlblSerialNumber As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Each caption is 67 wide, so the gaps are 9+67=76 up to 83 (7 pixels) and 83+67=150 up to 156
    ''' (6 pixels).
    ''' </summary>
    Private WithEvents XrlblProductID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOrderID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' At 24 high, each row holds a 19-high value, its 1-high underline at 19–20, and 4 blank
    ''' pixels.
    ''' </summary>
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Each detail label is 19 high with empty designer Text and has a 1-pixel line at y 19 beneath
    ''' it.
    ''' </summary>
    Private WithEvents XrtxtSerialNumber As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinSerialNumber As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Product and order values are right-aligned and the serial number is left-aligned, while all
    ''' three captions are centered.
    ''' </summary>
    Private WithEvents XrtxtProductID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinProductID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtOrderID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinOrderID As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' A 2-high rule at y 0 sits above a text row from y 6 to 24, which fills the 24-high band.
    ''' </summary>
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    ''' <summary>
    ''' Starting at x -11 and 234 wide, this label ends at x 223, the right edge of the order
    ''' column, and it shares its row with the page-number labels.
    ''' </summary>
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' "Page" (x 0–42), page number (42–78), "of" (78–96) and page count (96–126) read left to
    ''' right as "Page x of y".
    ''' </summary>
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' No controls and zero height, so this band adds no space at the end.
    ''' </summary>
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim StyleRow28 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim StyleRow29 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim StyleRow30 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim StyleRow31 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrlblSerialNumber = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblProductID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblOrderID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrtxtSerialNumber = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinSerialNumber = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtProductID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinProductID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtOrderID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinOrderID = New DevExpress.XtraReports.UI.XRLine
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
        Me.XrReportHeader.Height = Integer.Parse("53")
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
        Me.XrlblReportHeader.Text = "Order Detail Serial Numbers"
        Me.XrlblReportHeader.Tag = "ID_cap_OrderDetailSNs"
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
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblSerialNumber, Me.XrlblProductID, Me.XrlblOrderID})
        Me.XrPageHeader.Height = Integer.Parse("27")
        Me.XrPageHeader.Name = "XrPageHeader"
        Me.XrPageHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrPageHeader.ParentStyleUsing.UseBackColor = False
        '
        'XrlblSerialNumber
        '
        Me.XrlblSerialNumber.Location = New System.Drawing.Point(9, 3)
        Me.XrlblSerialNumber.Name = "XrlblSerialNumber"
        Me.XrlblSerialNumber.Size = New System.Drawing.Size(67, 19)
        Me.XrlblSerialNumber.Text = "SerialNumber"
        Me.XrlblSerialNumber.Tag = "ID_cap_OrderDetailSN_SerialNumber"
        Me.XrlblSerialNumber.ParentStyleUsing.UseFont = False
        Me.XrlblSerialNumber.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblSerialNumber.ParentStyleUsing.UseForeColor = False
        Me.XrlblSerialNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblSerialNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblProductID
        '
        Me.XrlblProductID.Location = New System.Drawing.Point(83, 3)
        Me.XrlblProductID.Name = "XrlblProductID"
        Me.XrlblProductID.Size = New System.Drawing.Size(67, 19)
        Me.XrlblProductID.Text = "ProductID"
        Me.XrlblProductID.Tag = "ID_cap_OrderDetailSN_ProductID"
        Me.XrlblProductID.ParentStyleUsing.UseFont = False
        Me.XrlblProductID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblProductID.ParentStyleUsing.UseForeColor = False
        Me.XrlblProductID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblProductID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblOrderID
        '
        Me.XrlblOrderID.Location = New System.Drawing.Point(156, 3)
        Me.XrlblOrderID.Name = "XrlblOrderID"
        Me.XrlblOrderID.Size = New System.Drawing.Size(67, 19)
        Me.XrlblOrderID.Text = "OrderID"
        Me.XrlblOrderID.Tag = "ID_cap_OrderDetailSN_OrderID"
        Me.XrlblOrderID.ParentStyleUsing.UseFont = False
        Me.XrlblOrderID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblOrderID.ParentStyleUsing.UseForeColor = False
        Me.XrlblOrderID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblOrderID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtSerialNumber, Me.XrlinSerialNumber, Me.XrtxtProductID, Me.XrlinProductID, Me.XrtxtOrderID, Me.XrlinOrderID})
        Me.XrDetail.Height = Integer.Parse("24")
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtSerialNumber
        '
        Me.XrtxtSerialNumber.Location = New System.Drawing.Point(9, 0)
        Me.XrtxtSerialNumber.Name = "XrtxtSerialNumber"
        Me.XrtxtSerialNumber.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtSerialNumber.Text = ""
        Me.XrtxtSerialNumber.Tag = "_SerialNumber"
        Me.XrtxtSerialNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinSerialNumber
        '
        Me.XrlinSerialNumber.Location = New System.Drawing.Point(9, 19)
        Me.XrlinSerialNumber.Name = "XrlinSerialNumber"
        Me.XrlinSerialNumber.Size = New System.Drawing.Size(67, 1)
        Me.XrlinSerialNumber.LineWidth = 1
        '
        'XrtxtProductID
        '
        Me.XrtxtProductID.Location = New System.Drawing.Point(83, 0)
        Me.XrtxtProductID.Name = "XrtxtProductID"
        Me.XrtxtProductID.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtProductID.Text = ""
        Me.XrtxtProductID.Tag = "_ProductID"
        Me.XrtxtProductID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinProductID
        '
        Me.XrlinProductID.Location = New System.Drawing.Point(83, 19)
        Me.XrlinProductID.Name = "XrlinProductID"
        Me.XrlinProductID.Size = New System.Drawing.Size(66, 1)
        Me.XrlinProductID.LineWidth = 1
        '
        'XrtxtOrderID
        '
        Me.XrtxtOrderID.Location = New System.Drawing.Point(156, 0)
        Me.XrtxtOrderID.Name = "XrtxtOrderID"
        Me.XrtxtOrderID.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtOrderID.Text = ""
        Me.XrtxtOrderID.Tag = "_OrderID"
        Me.XrtxtOrderID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinOrderID
        '
        Me.XrlinOrderID.Location = New System.Drawing.Point(156, 19)
        Me.XrlinOrderID.Name = "XrlinOrderID"
        Me.XrlinOrderID.Size = New System.Drawing.Size(67, 1)
        Me.XrlinOrderID.LineWidth = 1
        '
        'XrPageFooter
        '
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
        Me.XrPageFooter.Height = Integer.Parse("24")
        Me.XrPageFooter.Name = "XrPageFooter"
        '
        'XrlblPrintDate_
        '
        Me.XrlblPrintDate_.Location = New System.Drawing.Point(-11, 6)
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
        Me.XrLine4.Size = New System.Drawing.Size(229, 2)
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
        Me.XrReportFooter.Height = Integer.Parse("0")
        Me.XrReportFooter.Name = "XrReportFooter"
        '
        'rptOrderDetailSNs
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", StyleRow28)
        Me.StyleSheet.Add("Heading1", StyleRow29)
        Me.StyleSheet.Add("Heading2", StyleRow30)
        Me.StyleSheet.Add("Heading3", StyleRow31)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
