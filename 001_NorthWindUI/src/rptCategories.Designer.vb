Partial Class rptCategories
    Inherits XtraReportDerived

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        Me.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)

    End Sub

    Public Sub New()
        MyBase.New()

        'Required by the Designer
        InitializeComponent()

    End Sub

    'The dispose override is here to make sure that the objects in this class are disposed properly
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Private WithEvents XrlblCategoryID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblDescription As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCategoryName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPicture_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    Private WithEvents XrtxtCategoryID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCategoryID As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtDescription As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinDescription As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCategoryName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCategoryName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPicture_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPicture_ As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrlblCategoryID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblDescription = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblCategoryName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlblPicture_ = New DevExpress.XtraReports.UI.XRLabel
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrtxtCategoryID = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCategoryID = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtDescription = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinDescription = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtCategoryName = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinCategoryName = New DevExpress.XtraReports.UI.XRLine
        Me.XrtxtPicture_ = New DevExpress.XtraReports.UI.XRLabel
        Me.XrlinPicture_ = New DevExpress.XtraReports.UI.XRLine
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
        Me.XrlblReportHeader.Text = "Categories"
        Me.XrlblReportHeader.Tag = "ID_cap_Categories"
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
        Me.XrPageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblCategoryID, Me.XrlblDescription, Me.XrlblCategoryName, Me.XrlblPicture_})
        Me.XrPageHeader.Height = 27
        Me.XrPageHeader.Name = "XrPageHeader"
        Me.XrPageHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.XrPageHeader.ParentStyleUsing.UseBackColor = False
        '
        'XrlblCategoryID
        '
        Me.XrlblCategoryID.Location = New System.Drawing.Point(9, 3)
        Me.XrlblCategoryID.Name = "XrlblCategoryID"
        Me.XrlblCategoryID.Size = New System.Drawing.Size(67, 19)
        Me.XrlblCategoryID.Text = "Category ID"
        Me.XrlblCategoryID.Tag = "ID_cap_Category_CategoryID"
        Me.XrlblCategoryID.ParentStyleUsing.UseFont = False
        Me.XrlblCategoryID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblCategoryID.ParentStyleUsing.UseForeColor = False
        Me.XrlblCategoryID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblCategoryID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblDescription
        '
        Me.XrlblDescription.Location = New System.Drawing.Point(83, 3)
        Me.XrlblDescription.Name = "XrlblDescription"
        Me.XrlblDescription.Size = New System.Drawing.Size(67, 19)
        Me.XrlblDescription.Text = "Description"
        Me.XrlblDescription.Tag = "ID_cap_Category_Description"
        Me.XrlblDescription.ParentStyleUsing.UseFont = False
        Me.XrlblDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblDescription.ParentStyleUsing.UseForeColor = False
        Me.XrlblDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblCategoryName
        '
        Me.XrlblCategoryName.Location = New System.Drawing.Point(156, 3)
        Me.XrlblCategoryName.Name = "XrlblCategoryName"
        Me.XrlblCategoryName.Size = New System.Drawing.Size(67, 19)
        Me.XrlblCategoryName.Text = "CategoryName"
        Me.XrlblCategoryName.Tag = "ID_cap_Category_CategoryName"
        Me.XrlblCategoryName.ParentStyleUsing.UseFont = False
        Me.XrlblCategoryName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblCategoryName.ParentStyleUsing.UseForeColor = False
        Me.XrlblCategoryName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblCategoryName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrlblPicture_
        '
        Me.XrlblPicture_.Location = New System.Drawing.Point(229, 3)
        Me.XrlblPicture_.Name = "XrlblPicture_"
        Me.XrlblPicture_.Size = New System.Drawing.Size(67, 19)
        Me.XrlblPicture_.Text = "Picture"
        Me.XrlblPicture_.Tag = "ID_cap_Category_Picture"
        Me.XrlblPicture_.ParentStyleUsing.UseFont = False
        Me.XrlblPicture_.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrlblPicture_.ParentStyleUsing.UseForeColor = False
        Me.XrlblPicture_.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrlblPicture_.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XrDetail
        '
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrtxtCategoryID, Me.XrlinCategoryID, Me.XrtxtDescription, Me.XrlinDescription, Me.XrtxtCategoryName, Me.XrlinCategoryName, Me.XrtxtPicture_, Me.XrlinPicture_})
        Me.XrDetail.Height = 24
        Me.XrDetail.Name = "XrDetail"
        '
        'XrtxtCategoryID
        '
        Me.XrtxtCategoryID.Location = New System.Drawing.Point(9, 0)
        Me.XrtxtCategoryID.Name = "XrtxtCategoryID"
        Me.XrtxtCategoryID.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtCategoryID.Text = ""
        Me.XrtxtCategoryID.Tag = "_CategoryID"
        Me.XrtxtCategoryID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinCategoryID
        '
        Me.XrlinCategoryID.Location = New System.Drawing.Point(9, 19)
        Me.XrlinCategoryID.Name = "XrlinCategoryID"
        Me.XrlinCategoryID.Size = New System.Drawing.Size(67, 1)
        Me.XrlinCategoryID.LineWidth = 1
        '
        'XrtxtDescription
        '
        Me.XrtxtDescription.Location = New System.Drawing.Point(83, 0)
        Me.XrtxtDescription.Name = "XrtxtDescription"
        Me.XrtxtDescription.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtDescription.Text = ""
        Me.XrtxtDescription.Tag = "_Description"
        Me.XrtxtDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinDescription
        '
        Me.XrlinDescription.Location = New System.Drawing.Point(83, 19)
        Me.XrlinDescription.Name = "XrlinDescription"
        Me.XrlinDescription.Size = New System.Drawing.Size(66, 1)
        Me.XrlinDescription.LineWidth = 1
        '
        'XrtxtCategoryName
        '
        Me.XrtxtCategoryName.Location = New System.Drawing.Point(156, 0)
        Me.XrtxtCategoryName.Name = "XrtxtCategoryName"
        Me.XrtxtCategoryName.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtCategoryName.Text = ""
        Me.XrtxtCategoryName.Tag = "_CategoryName"
        Me.XrtxtCategoryName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlinCategoryName
        '
        Me.XrlinCategoryName.Location = New System.Drawing.Point(156, 19)
        Me.XrlinCategoryName.Name = "XrlinCategoryName"
        Me.XrlinCategoryName.Size = New System.Drawing.Size(67, 1)
        Me.XrlinCategoryName.LineWidth = 1
        '
        'XrtxtPicture_
        '
        Me.XrtxtPicture_.Location = New System.Drawing.Point(229, 0)
        Me.XrtxtPicture_.Name = "XrtxtPicture_"
        Me.XrtxtPicture_.Size = New System.Drawing.Size(67, 19)
        Me.XrtxtPicture_.Text = ""
        Me.XrtxtPicture_.Tag = "_Picture_"
        Me.XrtxtPicture_.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlinPicture_
        '
        Me.XrlinPicture_.Location = New System.Drawing.Point(229, 19)
        Me.XrlinPicture_.Name = "XrlinPicture_"
        Me.XrlinPicture_.Size = New System.Drawing.Size(67, 1)
        Me.XrlinPicture_.LineWidth = 1
        '
        'XrPageFooter
        '
        Me.XrPageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblPrintDate_, Me.XrLine4, Me.XrtxtPage_, Me.XrtxtPageCount_, Me.XrlblOf_, Me.XrlblPage_})
        Me.XrPageFooter.Height = 24
        Me.XrPageFooter.Name = "XrPageFooter"
        '
        'XrlblPrintDate_
        '
        Me.XrlblPrintDate_.Location = New System.Drawing.Point(63, 6)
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
        Me.XrLine4.Size = New System.Drawing.Size(303, 2)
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
        'rptCategories
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText))
        Me.StyleSheet.Add("Heading1", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText))
        Me.StyleSheet.Add("Heading2", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText))
        Me.StyleSheet.Add("Heading3", New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText))
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub


End Class
