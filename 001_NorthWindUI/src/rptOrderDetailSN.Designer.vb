Partial Public Class rptOrderDetailSN
   Inherits XtraReportDerived

   'Report overrides dispose to clean up the component list.
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(disposing)
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        Container.Add(CType(Me, System.ComponentModel.IComponent))
    End Sub

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
   Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
   Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
   Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
   Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
   Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
   Private WithEvents XrlblSerialNumber As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrlinSerialNumber As DevExpress.XtraReports.UI.XRLine
   Private WithEvents XrtxtSerialNumber As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrlblProductID As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrlinProductID As DevExpress.XtraReports.UI.XRLine
   Private WithEvents XrtxtProductID As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrlblOrderID As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrlinOrderID As DevExpress.XtraReports.UI.XRLine
   Private WithEvents XrtxtOrderID As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak
   Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
   Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
   Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
   Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
      Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
      Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine
      Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel
      Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine
      Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine
      Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
      Me.XrlblSerialNumber = New DevExpress.XtraReports.UI.XRLabel
      Me.XrlinSerialNumber = New DevExpress.XtraReports.UI.XRLine
      Me.XrtxtSerialNumber = New DevExpress.XtraReports.UI.XRLabel
      Me.XrlblProductID = New DevExpress.XtraReports.UI.XRLabel
      Me.XrlinProductID = New DevExpress.XtraReports.UI.XRLine
      Me.XrtxtProductID = New DevExpress.XtraReports.UI.XRLabel
      Me.XrlblOrderID = New DevExpress.XtraReports.UI.XRLabel
      Me.XrlinOrderID = New DevExpress.XtraReports.UI.XRLine
      Me.XrtxtOrderID = New DevExpress.XtraReports.UI.XRLabel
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
      Me.XrReportHeader.Height = 0
      Me.XrReportHeader.Name = "XrReportHeader"
      '
      'XrPageHeader
      '
      Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLinReportHeader1, Me.XrlblReportHeader, Me.XrLinReportHeader2, Me.XrLinReportHeader3})
      Me.XrPageHeader.Height = 53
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
      Me.XrlblReportHeader.Text = "Order Detail Serial Number"
      Me.XrlblReportHeader.Tag = "ID_cap_OrderDetailSN"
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
      Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblSerialNumber, Me.XrlinSerialNumber, Me.XrtxtSerialNumber, Me.XrlblProductID, Me.XrlinProductID, Me.XrtxtProductID, Me.XrlblOrderID, Me.XrlinOrderID, Me.XrtxtOrderID, Me.XrPageBreak1})
      Me.XrDetail.Height = 71
      Me.XrDetail.Name = "XrDetail"
      '
      'XrlblSerialNumber
      '
      Me.XrlblSerialNumber.Location = New System.Drawing.Point(3, 3)
      Me.XrlblSerialNumber.Name = "XrlblSerialNumber"
      Me.XrlblSerialNumber.Size = New System.Drawing.Size(160, 19)
      Me.XrlblSerialNumber.Text = "SerialNumber"
      Me.XrlblSerialNumber.Tag = "ID_cap_OrderDetailSN_SerialNumber"
      Me.XrlblSerialNumber.ParentStyleUsing.UseFont = False
      Me.XrlblSerialNumber.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
      '
      'XrlinSerialNumber
      '
      Me.XrlinSerialNumber.Location = New System.Drawing.Point(167, 22)
      Me.XrlinSerialNumber.Name = "XrlinSerialNumber"
      Me.XrlinSerialNumber.Size = New System.Drawing.Size(160, 1)
      Me.XrlinSerialNumber.LineWidth = 1
      '
      'XrtxtSerialNumber
      '
      Me.XrtxtSerialNumber.Location = New System.Drawing.Point(167, 3)
      Me.XrtxtSerialNumber.Name = "XrtxtSerialNumber"
      Me.XrtxtSerialNumber.Size = New System.Drawing.Size(160, 19)
      Me.XrtxtSerialNumber.Text = ""
      Me.XrtxtSerialNumber.Tag = "_SerialNumber"
      Me.XrtxtSerialNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'XrlblProductID
      '
      Me.XrlblProductID.Location = New System.Drawing.Point(3, 24)
      Me.XrlblProductID.Name = "XrlblProductID"
      Me.XrlblProductID.Size = New System.Drawing.Size(160, 19)
      Me.XrlblProductID.Text = "ProductID"
      Me.XrlblProductID.Tag = "ID_cap_OrderDetailSN_ProductID"
      Me.XrlblProductID.ParentStyleUsing.UseFont = False
      Me.XrlblProductID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
      '
      'XrlinProductID
      '
      Me.XrlinProductID.Location = New System.Drawing.Point(167, 43)
      Me.XrlinProductID.Name = "XrlinProductID"
      Me.XrlinProductID.Size = New System.Drawing.Size(160, 1)
      Me.XrlinProductID.LineWidth = 1
      '
      'XrtxtProductID
      '
      Me.XrtxtProductID.Location = New System.Drawing.Point(167, 24)
      Me.XrtxtProductID.Name = "XrtxtProductID"
      Me.XrtxtProductID.Size = New System.Drawing.Size(160, 19)
      Me.XrtxtProductID.Text = ""
      Me.XrtxtProductID.Tag = "_ProductID"
      Me.XrtxtProductID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'XrlblOrderID
      '
      Me.XrlblOrderID.Location = New System.Drawing.Point(3, 45)
      Me.XrlblOrderID.Name = "XrlblOrderID"
      Me.XrlblOrderID.Size = New System.Drawing.Size(160, 19)
      Me.XrlblOrderID.Text = "OrderID"
      Me.XrlblOrderID.Tag = "ID_cap_OrderDetailSN_OrderID"
      Me.XrlblOrderID.ParentStyleUsing.UseFont = False
      Me.XrlblOrderID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
      '
      'XrlinOrderID
      '
      Me.XrlinOrderID.Location = New System.Drawing.Point(167, 64)
      Me.XrlinOrderID.Name = "XrlinOrderID"
      Me.XrlinOrderID.Size = New System.Drawing.Size(160, 1)
      Me.XrlinOrderID.LineWidth = 1
      '
      'XrtxtOrderID
      '
      Me.XrtxtOrderID.Location = New System.Drawing.Point(167, 45)
      Me.XrtxtOrderID.Name = "XrtxtOrderID"
      Me.XrtxtOrderID.Size = New System.Drawing.Size(160, 19)
      Me.XrtxtOrderID.Text = ""
      Me.XrtxtOrderID.Tag = "_OrderID"
      Me.XrtxtOrderID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'XrPageBreak1
      '
      Me.XrPageBreak1.Location = New System.Drawing.Point(9, 93)
      Me.XrPageBreak1.Name = "XrPageBreak1"
      '
      'XrPageFooter
      '
      Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
      Me.XrPageFooter.Height = 24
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
      Me.XrReportFooter.Height = 0
      Me.XrReportFooter.Name = "XrReportFooter"
      '
      'rptOrderDetailSN
      '
      Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
      Me.StyleSheet.Add("Normal", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, CType(0, DevExpress.XtraReports.UI.XRBorderSide), 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText))
      Me.StyleSheet.Add("Heading1", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, CType(0, DevExpress.XtraReports.UI.XRBorderSide), 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText))
      Me.StyleSheet.Add("Heading2", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, CType(0, DevExpress.XtraReports.UI.XRBorderSide), 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText))
      Me.StyleSheet.Add("Heading3", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, CType(0, DevExpress.XtraReports.UI.XRBorderSide), 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText))
      CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

   End Sub

End Class
