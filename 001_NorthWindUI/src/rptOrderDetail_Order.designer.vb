Class rptOrderDetail_Order
	Inherits XtraReportDerived

	'NOTE: The following procedure is required by Designer
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)

    End Sub

    Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
	Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
	Private WithEvents XrghOrderDetail As DevExpress.XtraReports.UI.GroupHeaderBand
	Private WithEvents XrlblProductID As DevExpress.XtraReports.UI.XRLabel
	Private WithEvents XrlblQuantity As DevExpress.XtraReports.UI.XRLabel
	Private WithEvents XrlblUnitPrice As DevExpress.XtraReports.UI.XRLabel
	Private WithEvents XrlblDiscount As DevExpress.XtraReports.UI.XRLabel
	Private WithEvents XrlblSubtotal As DevExpress.XtraReports.UI.XRLabel
	Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
	Private WithEvents XrtxtProductID As DevExpress.XtraReports.UI.XRLabel
	Private WithEvents XrlinProductID As DevExpress.XtraReports.UI.XRLine
	Private WithEvents XrtxtQuantity As DevExpress.XtraReports.UI.XRLabel
	Private WithEvents XrlinQuantity As DevExpress.XtraReports.UI.XRLine
	Private WithEvents XrtxtUnitPrice As DevExpress.XtraReports.UI.XRLabel
	Private WithEvents XrlinUnitPrice As DevExpress.XtraReports.UI.XRLine
	Private WithEvents XrtxtDiscount As DevExpress.XtraReports.UI.XRLabel
	Private WithEvents XrlinDiscount As DevExpress.XtraReports.UI.XRLine
	Private WithEvents XrtxtSubtotal As DevExpress.XtraReports.UI.XRLabel
	Private WithEvents XrlinSubtotal As DevExpress.XtraReports.UI.XRLine
	Private WithEvents XrgfOrderDetail As DevExpress.XtraReports.UI.GroupFooterBand
	Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
	Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim XrControlStyle7 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle4 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle5 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle6 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrghOrderDetail = New DevExpress.XtraReports.UI.GroupHeaderBand
        Me.XrlblProductID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblQuantity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblUnitPrice = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblDiscount = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblSubtotal = New DevExpress.XtraReports.UI.XRLabel
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrtxtProductID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinProductID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtQuantity = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinQuantity = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtUnitPrice = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinUnitPrice = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtDiscount = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinDiscount = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtSubtotal = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinSubtotal = New DevExpress.XtraReports.UI.XRLine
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
        Me.XrghOrderDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblProductID, Me.XrlblQuantity, Me.XrlblUnitPrice, Me.XrlblDiscount, Me.XrlblSubtotal})
        Me.XrghOrderDetail.Height = 26
        Me.XrghOrderDetail.Name = "XrghOrderDetail"
        Me.XrghOrderDetail.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrghOrderDetail.ParentStyleUsing.UseBackColor = False
        '
        'XrlblProductID
        '
        Me.XrlblProductID.Location = New System.Drawing.Point(0, 5)
        Me.XrlblProductID.Name = "XrlblProductID"
        Me.XrlblProductID.Size = New System.Drawing.Size(167, 19)
        Me.XrlblProductID.Text = "Product"
        Me.XrlblProductID.Tag = "ID_cap_OrderDetail_ProductID"
        Me.XrlblProductID.ParentStyleUsing.UseFont = False
        Me.XrlblProductID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblProductID.ParentStyleUsing.UseForeColor = False
        Me.XrlblProductID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblProductID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblQuantity
        '
        Me.XrlblQuantity.Location = New System.Drawing.Point(173, 5)
        Me.XrlblQuantity.Name = "XrlblQuantity"
        Me.XrlblQuantity.Size = New System.Drawing.Size(127, 19)
        Me.XrlblQuantity.Text = "Quantity"
        Me.XrlblQuantity.Tag = "ID_cap_OrderDetail_Quantity"
        Me.XrlblQuantity.ParentStyleUsing.UseFont = False
        Me.XrlblQuantity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblQuantity.ParentStyleUsing.UseForeColor = False
        Me.XrlblQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblUnitPrice
        '
        Me.XrlblUnitPrice.Location = New System.Drawing.Point(307, 5)
        Me.XrlblUnitPrice.Name = "XrlblUnitPrice"
        Me.XrlblUnitPrice.Size = New System.Drawing.Size(127, 19)
        Me.XrlblUnitPrice.Text = "Unit Price"
        Me.XrlblUnitPrice.Tag = "ID_cap_OrderDetail_UnitPrice"
        Me.XrlblUnitPrice.ParentStyleUsing.UseFont = False
        Me.XrlblUnitPrice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblUnitPrice.ParentStyleUsing.UseForeColor = False
        Me.XrlblUnitPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblDiscount
        '
        Me.XrlblDiscount.Location = New System.Drawing.Point(440, 5)
        Me.XrlblDiscount.Name = "XrlblDiscount"
        Me.XrlblDiscount.Size = New System.Drawing.Size(120, 19)
        Me.XrlblDiscount.Text = "Discount"
        Me.XrlblDiscount.Tag = "ID_cap_OrderDetail_Discount"
        Me.XrlblDiscount.ParentStyleUsing.UseFont = False
        Me.XrlblDiscount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblDiscount.ParentStyleUsing.UseForeColor = False
        Me.XrlblDiscount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblSubtotal
        '
        Me.XrlblSubtotal.Location = New System.Drawing.Point(567, 5)
        Me.XrlblSubtotal.Name = "XrlblSubtotal"
        Me.XrlblSubtotal.Size = New System.Drawing.Size(67, 19)
        Me.XrlblSubtotal.Text = "Sub total"
        Me.XrlblSubtotal.Tag = "ID_cap_OrderDetail_Subtotal"
        Me.XrlblSubtotal.ParentStyleUsing.UseFont = False
        Me.XrlblSubtotal.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblSubtotal.ParentStyleUsing.UseForeColor = False
        Me.XrlblSubtotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblSubtotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtProductID, Me.XrlinProductID, Me.XrtxtQuantity, Me.XrlinQuantity, Me.XrtxtUnitPrice, Me.XrlinUnitPrice, Me.XrtxtDiscount, Me.XrlinDiscount, Me.XrtxtSubtotal, Me.XrlinSubtotal})
        Me.XrDetail.Height = 24
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtProductID
        '
        Me.XrtxtProductID.Location = New System.Drawing.Point(0, 0)
        Me.XrtxtProductID.Name = "XrtxtProductID"
        Me.XrtxtProductID.Size = New System.Drawing.Size(167, 19)
        Me.XrtxtProductID.Text = ""
        Me.XrtxtProductID.Tag = "_ProductID"
        Me.XrtxtProductID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinProductID
        '
        Me.XrlinProductID.Location = New System.Drawing.Point(0, 19)
        Me.XrlinProductID.Size = New System.Drawing.Size(167, 1)
        Me.XrlinProductID.Name = "XrlinProductID"
        Me.XrlinProductID.LineWidth = 1
        '
        'XrtxtQuantity
        '
        Me.XrtxtQuantity.Location = New System.Drawing.Point(173, 0)
        Me.XrtxtQuantity.Name = "XrtxtQuantity"
        Me.XrtxtQuantity.Size = New System.Drawing.Size(127, 19)
        Me.XrtxtQuantity.Text = ""
        Me.XrtxtQuantity.Tag = "_Quantity"
        Me.XrtxtQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinQuantity
        '
        Me.XrlinQuantity.Location = New System.Drawing.Point(173, 19)
        Me.XrlinQuantity.Size = New System.Drawing.Size(127, 1)
        Me.XrlinQuantity.Name = "XrlinQuantity"
        Me.XrlinQuantity.LineWidth = 1
        '
        'XrtxtUnitPrice
        '
        Me.XrtxtUnitPrice.Location = New System.Drawing.Point(307, 0)
        Me.XrtxtUnitPrice.Name = "XrtxtUnitPrice"
        Me.XrtxtUnitPrice.Size = New System.Drawing.Size(127, 19)
        Me.XrtxtUnitPrice.Text = ""
        Me.XrtxtUnitPrice.Tag = "_UnitPrice"
        Me.XrtxtUnitPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinUnitPrice
        '
        Me.XrlinUnitPrice.Location = New System.Drawing.Point(307, 19)
        Me.XrlinUnitPrice.Size = New System.Drawing.Size(126, 1)
        Me.XrlinUnitPrice.Name = "XrlinUnitPrice"
        Me.XrlinUnitPrice.LineWidth = 1
        '
        'XrtxtDiscount
        '
        Me.XrtxtDiscount.Location = New System.Drawing.Point(440, 0)
        Me.XrtxtDiscount.Name = "XrtxtDiscount"
        Me.XrtxtDiscount.Size = New System.Drawing.Size(120, 19)
        Me.XrtxtDiscount.Text = ""
        Me.XrtxtDiscount.Tag = "_Discount"
        Me.XrtxtDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinDiscount
        '
        Me.XrlinDiscount.Location = New System.Drawing.Point(440, 19)
        Me.XrlinDiscount.Size = New System.Drawing.Size(120, 1)
        Me.XrlinDiscount.Name = "XrlinDiscount"
        Me.XrlinDiscount.LineWidth = 1
        '
        'XrtxtSubtotal
        '
        Me.XrtxtSubtotal.Location = New System.Drawing.Point(567, 0)
        Me.XrtxtSubtotal.Name = "XrtxtSubtotal"
        Me.XrtxtSubtotal.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtSubtotal.Text = ""
        Me.XrtxtSubtotal.Tag = "_Subtotal"
        Me.XrtxtSubtotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinSubtotal
        '
        Me.XrlinSubtotal.Location = New System.Drawing.Point(567, 19)
        Me.XrlinSubtotal.Size = New System.Drawing.Size(66, 1)
        Me.XrlinSubtotal.Name = "XrlinSubtotal"
        Me.XrlinSubtotal.LineWidth = 1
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
        'rptOrderDetail_Order
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrghOrderDetail, Me.XrDetail, Me.XrgfOrderDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", XrControlStyle7)
        Me.StyleSheet.Add("Heading1", XrControlStyle4)
        Me.StyleSheet.Add("Heading2", XrControlStyle5)
        Me.StyleSheet.Add("Heading3", XrControlStyle6)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
