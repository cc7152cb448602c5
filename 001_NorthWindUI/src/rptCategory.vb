' Defines the layout of a DevExpress report for categories. A page header shows a ruled title, and
' the detail band shows caption and value rows, a Products heading with a subreport, and a page
' break. The page footer carries the page-number labels and a print-date caption. Both
' constructors run InitializeComponent, which fills the bands and a four-entry style sheet. The
' value labels start with empty text, and nothing in this class binds them to data.
Option Explicit On 
Option Strict On

'------------------------------------------------------------------------------
Public Class rptCategory
  Inherits XtraReportDerived

  ''' <summary>
  ''' Lets a designer container own the report. The parameterless constructor first builds every
  ''' band and control, then the report adds itself to Container, so disposing the container also
  ''' reaches the report. A Nothing container throws at the Add call.
  ''' </summary>
  Sub New(ByVal Container As System.ComponentModel.IContainer)
    MyClass.New()

    'Required for Windows.Forms Class Composition Designer support
    Container.Add(Me)

  End Sub

  ''' <summary>
  ''' InitializeComponent builds the whole layout: a titled page header between rules, a detail band
  ''' of caption/value rows with the product subreport, and a page footer.
  ''' </summary>
  Sub New()
    ' The base report has to exist before InitializeComponent adds bands and style-sheet entries
    ' to its collections.
    MyBase.New()

    'This call is required by the Windows.Forms Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

  'UserControl overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Child components are released only on an explicit dispose; with disposing False, only the
    ' base dispose runs.
    If disposing Then
      ' This skips the child dispose when no components container was ever assigned.
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    ' The base dispose runs on both paths, after the child components.
    MyBase.Dispose(disposing)
  End Sub

  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' InitializeComponent sets Tag values in two patterns: captions get an ID_cap_ prefix, and value
  ''' labels get an underscore plus the field name. Nothing in this class reads them.
  ''' </summary>
  Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
  ''' <summary>
  ''' Height 53 fits the top rule at y=0, the title at 3–41, and two 2-unit rules at 41 and 45,
  ''' which end at y=47.
  ''' </summary>
  Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
  Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
  ''' <summary>
  ''' The title uses Heading1, which the style sheet maps to Arial 16 bold. The Products heading
  ''' uses Heading2, which is Arial 14 bold.
  ''' </summary>
  Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
  Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
  Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
  Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
  ''' <summary>
  ''' Each detail row pairs a caption at x=3 with a value at x=167, plus a 1-unit underline at the
  ''' value's bottom edge. For example, a value at y=3 with height 19 puts its line at y=22.
  ''' </summary>
  Private WithEvents XrlblCategoryID As DevExpress.XtraReports.UI.XRLabel
  Private WithEvents XrlinCategoryID As DevExpress.XtraReports.UI.XRLine
  ''' <summary>
  ''' The CategoryID and Picture values are right-aligned, while Description and CategoryName are
  ''' left-aligned.
  ''' </summary>
  Private WithEvents XrtxtCategoryID As DevExpress.XtraReports.UI.XRLabel
  Private WithEvents XrlblDescription As DevExpress.XtraReports.UI.XRLabel
  Private WithEvents XrlinDescription As DevExpress.XtraReports.UI.XRLine
  Private WithEvents XrtxtDescription As DevExpress.XtraReports.UI.XRLabel
  ''' <summary>
  ''' Each caption label sets ParentStyleUsing.UseFont to False, so its own Arial 9.75 bold font
  ''' replaces the style's regular font.
  ''' </summary>
  Private WithEvents XrlblCategoryName As DevExpress.XtraReports.UI.XRLabel
  Private WithEvents XrlinCategoryName As DevExpress.XtraReports.UI.XRLine
  Private WithEvents XrtxtCategoryName As DevExpress.XtraReports.UI.XRLabel
  ''' <summary>
  ''' Picture is shown through a text label, not an image control, and its value text starts empty.
  ''' </summary>
  Private WithEvents XrlblPicture_ As DevExpress.XtraReports.UI.XRLabel
  Private WithEvents XrlinPicture_ As DevExpress.XtraReports.UI.XRLine
  Private WithEvents XrtxtPicture_ As DevExpress.XtraReports.UI.XRLabel
  ''' <summary>
  ''' This rule spans 667 units, the same width as the footer rule. It shares its top edge y=115
  ''' with the Products heading.
  ''' </summary>
  Private WithEvents XrlinProduct_ As DevExpress.XtraReports.UI.XRLine
  ''' <summary>
  ''' The subreport sits at y=141, right under the Products heading (115 + 26). No report source is
  ''' set here.
  ''' </summary>
  Private WithEvents XrsrProduct As DevExpress.XtraReports.UI.Subreport
  Private WithEvents XrlblProduct_ As DevExpress.XtraReports.UI.XRLabel
  ''' <summary>
  ''' The break sits below the subreport in the detail band, so the next detail row starts on a new
  ''' page.
  ''' </summary>
  Private WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak
  Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
  ''' <summary>
  ''' The caption starts at x=667, where the footer rule ends, and runs 234 units to x=901.
  ''' </summary>
  Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
  ''' <summary>
  ''' The footer is 24 high, which fits this rule at y=0 and the labels at y=6 with height 18, since
  ''' 6 + 18 = 24.
  ''' </summary>
  Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
  ''' <summary>
  ''' The footer reads left to right: Page at 0–42, the page value at 42–78, "of" at 78–96, and the
  ''' count at 96–126. Both value labels start empty.
  ''' </summary>
  Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
  Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
  Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
  ''' <summary>
  ''' The Page caption is right-aligned so that it abuts the centered page number at x=42.
  ''' </summary>
  Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
  ''' <summary>
  ''' The report header and footer bands have height 0 and no controls, so they take no space.
  ''' </summary>
  Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
  'NOTE: El Diseñador de componentes requiere el siguiente procedimiento
  'Se puede modificar utilizando el Diseñador de componentes.  
  'No lo modifique utilizando el editor de código.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim XrControlStyle1 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
    Dim XrControlStyle2 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
    Dim XrControlStyle3 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
    Dim XrControlStyle4 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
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
    Me.XrlblDescription = New DevExpress.XtraReports.UI.XRLabel
    Me.XrlinDescription = New DevExpress.XtraReports.UI.XRLine
    Me.XrtxtDescription = New DevExpress.XtraReports.UI.XRLabel
    Me.XrlblCategoryName = New DevExpress.XtraReports.UI.XRLabel
    Me.XrlinCategoryName = New DevExpress.XtraReports.UI.XRLine
    Me.XrtxtCategoryName = New DevExpress.XtraReports.UI.XRLabel
    Me.XrlblPicture_ = New DevExpress.XtraReports.UI.XRLabel
    Me.XrlinPicture_ = New DevExpress.XtraReports.UI.XRLine
    Me.XrtxtPicture_ = New DevExpress.XtraReports.UI.XRLabel
    Me.XrlinProduct_ = New DevExpress.XtraReports.UI.XRLine
    Me.XrsrProduct = New DevExpress.XtraReports.UI.Subreport
    Me.XrlblProduct_ = New DevExpress.XtraReports.UI.XRLabel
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
    Me.XrLinReportHeader1.Size = New System.Drawing.Size(400, 2)
    Me.XrLinReportHeader1.Name = "XrLinReportHeader1"
    Me.XrLinReportHeader1.LineWidth = 2
    '
    'XrlblReportHeader
    '
    Me.XrlblReportHeader.Location = New System.Drawing.Point(3, 3)
    Me.XrlblReportHeader.Name = "XrlblReportHeader"
    Me.XrlblReportHeader.Size = New System.Drawing.Size(400, 38)
    Me.XrlblReportHeader.Text = "Category"
    Me.XrlblReportHeader.Tag = "ID_cap_Category"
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
    'XrDetail
    '
    Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblCategoryID, Me.XrlinCategoryID, Me.XrtxtCategoryID, Me.XrlblDescription, Me.XrlinDescription, Me.XrtxtDescription, Me.XrlblCategoryName, Me.XrlinCategoryName, Me.XrtxtCategoryName, Me.XrlblPicture_, Me.XrlinPicture_, Me.XrtxtPicture_, Me.XrlinProduct_, Me.XrsrProduct, Me.XrlblProduct_, Me.XrPageBreak1})
    Me.XrDetail.Height = CType("239", Integer)
    Me.XrDetail.Name = "XrDetail"
    '
    'XrlblCategoryID
    '
    Me.XrlblCategoryID.Location = New System.Drawing.Point(3, 3)
    Me.XrlblCategoryID.Name = "XrlblCategoryID"
    Me.XrlblCategoryID.Size = New System.Drawing.Size(160, 19)
    Me.XrlblCategoryID.Text = "Category ID"
    Me.XrlblCategoryID.Tag = "ID_cap_Category_CategoryID"
    Me.XrlblCategoryID.ParentStyleUsing.UseFont = False
    Me.XrlblCategoryID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
    '
    'XrlinCategoryID
    '
    Me.XrlinCategoryID.Location = New System.Drawing.Point(167, 22)
    Me.XrlinCategoryID.Size = New System.Drawing.Size(160, 1)
    Me.XrlinCategoryID.Name = "XrlinCategoryID"
    Me.XrlinCategoryID.LineWidth = 1
    '
    'XrtxtCategoryID
    '
    Me.XrtxtCategoryID.Location = New System.Drawing.Point(167, 3)
    Me.XrtxtCategoryID.Name = "XrtxtCategoryID"
    Me.XrtxtCategoryID.Size = New System.Drawing.Size(160, 19)
    Me.XrtxtCategoryID.Text = ""
    Me.XrtxtCategoryID.Tag = "_CategoryID"
    Me.XrtxtCategoryID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'XrlblDescription
    '
    Me.XrlblDescription.Location = New System.Drawing.Point(3, 24)
    Me.XrlblDescription.Name = "XrlblDescription"
    Me.XrlblDescription.Size = New System.Drawing.Size(160, 19)
    Me.XrlblDescription.Text = "Description"
    Me.XrlblDescription.Tag = "ID_cap_Category_Description"
    Me.XrlblDescription.ParentStyleUsing.UseFont = False
    Me.XrlblDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
    '
    'XrlinDescription
    '
    Me.XrlinDescription.Location = New System.Drawing.Point(167, 43)
    Me.XrlinDescription.Size = New System.Drawing.Size(160, 1)
    Me.XrlinDescription.Name = "XrlinDescription"
    Me.XrlinDescription.LineWidth = 1
    '
    'XrtxtDescription
    '
    Me.XrtxtDescription.Location = New System.Drawing.Point(167, 24)
    Me.XrtxtDescription.Name = "XrtxtDescription"
    Me.XrtxtDescription.Size = New System.Drawing.Size(160, 19)
    Me.XrtxtDescription.Text = ""
    Me.XrtxtDescription.Tag = "_Description"
    Me.XrtxtDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'XrlblCategoryName
    '
    Me.XrlblCategoryName.Location = New System.Drawing.Point(3, 45)
    Me.XrlblCategoryName.Name = "XrlblCategoryName"
    Me.XrlblCategoryName.Size = New System.Drawing.Size(160, 19)
    Me.XrlblCategoryName.Text = "CategoryName"
    Me.XrlblCategoryName.Tag = "ID_cap_Category_CategoryName"
    Me.XrlblCategoryName.ParentStyleUsing.UseFont = False
    Me.XrlblCategoryName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
    '
    'XrlinCategoryName
    '
    Me.XrlinCategoryName.Location = New System.Drawing.Point(167, 64)
    Me.XrlinCategoryName.Size = New System.Drawing.Size(160, 1)
    Me.XrlinCategoryName.Name = "XrlinCategoryName"
    Me.XrlinCategoryName.LineWidth = 1
    '
    'XrtxtCategoryName
    '
    Me.XrtxtCategoryName.Location = New System.Drawing.Point(167, 45)
    Me.XrtxtCategoryName.Name = "XrtxtCategoryName"
    Me.XrtxtCategoryName.Size = New System.Drawing.Size(160, 19)
    Me.XrtxtCategoryName.Text = ""
    Me.XrtxtCategoryName.Tag = "_CategoryName"
    Me.XrtxtCategoryName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'XrlblPicture_
    '
    Me.XrlblPicture_.Location = New System.Drawing.Point(3, 67)
    Me.XrlblPicture_.Name = "XrlblPicture_"
    Me.XrlblPicture_.Size = New System.Drawing.Size(160, 19)
    Me.XrlblPicture_.Text = "Picture"
    Me.XrlblPicture_.Tag = "ID_cap_Category_Picture"
    Me.XrlblPicture_.ParentStyleUsing.UseFont = False
    Me.XrlblPicture_.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
    '
    'XrlinPicture_
    '
    Me.XrlinPicture_.Location = New System.Drawing.Point(167, 86)
    Me.XrlinPicture_.Size = New System.Drawing.Size(160, 1)
    Me.XrlinPicture_.Name = "XrlinPicture_"
    Me.XrlinPicture_.LineWidth = 1
    '
    'XrtxtPicture_
    '
    Me.XrtxtPicture_.Location = New System.Drawing.Point(167, 67)
    Me.XrtxtPicture_.Name = "XrtxtPicture_"
    Me.XrtxtPicture_.Size = New System.Drawing.Size(160, 19)
    Me.XrtxtPicture_.Text = ""
    Me.XrtxtPicture_.Tag = "_Picture_"
    Me.XrtxtPicture_.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'XrlinProduct_
    '
    Me.XrlinProduct_.Location = New System.Drawing.Point(3, 115)
    Me.XrlinProduct_.Size = New System.Drawing.Size(667, 1)
    Me.XrlinProduct_.Name = "XrlinProduct_"
    Me.XrlinProduct_.LineWidth = 1
    '
    'XrsrProduct
    '
    Me.XrsrProduct.Location = New System.Drawing.Point(3, 141)
    Me.XrsrProduct.Name = "XrsrProduct"
    Me.XrsrProduct.Tag = ""
    '
    'XrlblProduct_
    '
    Me.XrlblProduct_.Location = New System.Drawing.Point(3, 115)
    Me.XrlblProduct_.Name = "XrlblProduct_"
    Me.XrlblProduct_.Size = New System.Drawing.Size(161, 26)
    Me.XrlblProduct_.Text = "Products"
    Me.XrlblProduct_.Tag = "ID_cap_Products"
    Me.XrlblProduct_.StyleName = "Heading2"
    '
    'XrPageBreak1
    '
    Me.XrPageBreak1.Location = New System.Drawing.Point(9, 268)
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
    Me.XrLine4.Size = New System.Drawing.Size(667, 2)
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
    Me.XrReportFooter.Height = CType("0", Integer)
    Me.XrReportFooter.Name = "XrReportFooter"
    '
    'rptCategory
    '
    Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
    Me.StyleSheet.Add("Normal", XrControlStyle1)
    Me.StyleSheet.Add("Heading1", XrControlStyle2)
    Me.StyleSheet.Add("Heading2", XrControlStyle3)
    Me.StyleSheet.Add("Heading3", XrControlStyle4)
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub

End Class
