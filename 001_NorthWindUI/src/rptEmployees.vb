''' <summary>
''' Lays out the staff report as five bands: a report header and report footer with no controls and
''' zero height, a page header, a 369-unit detail band and a 24-unit page footer. Each detail record
''' is drawn as fifteen rows, and each row is a bold caption at x=3, a value label at x=167 and a
''' thin rule under the value. Captions carry an ID_cap_ Tag, and value labels start empty with a
''' Tag of an underscore plus the field name. No code in this class sets either text at run time. A
''' page-break control placed in the detail band closes every record, and the four named styles are
''' registered on the report's StyleSheet.
''' </summary>
Public Class rptEmployees
    Inherits NorthWindUI.XtraReportDerived
#Region " Designer Generated Code "

    'This call is required by the Windows Form Designer.
    Sub New(ByVal Container As System.ComponentModel.IContainer)
        ' MyClass.New calls this class's own parameterless constructor, so the bands are fully
        ' built before the report joins the designer container.
        MyClass.New()
        'Required for .NET Reports Designer support
        Container.Add(Me)
    End Sub

    ''' <summary>
    ''' Builds every band and control through InitializeComponent, which adds them to the inherited
    ''' Bands and StyleSheet collections.
    ''' </summary>
    Sub New()
        ' The base report constructor runs before any band exists. InitializeComponent then sets
        ' every property between ISupportInitialize.BeginInit and EndInit, so the whole layout is
        ' applied as one initialization batch.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        
    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, this is the finalizer path, and only the base class is told to
        ' clean up.
        If disposing Then
            ' Nothing in this class assigns components, so it stays Nothing and this check skips
            ' the call.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths, so the base report always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Gets Height 0 and an empty control array, so it prints nothing, yet it is still the first of
    ''' the five bands passed to Bands.AddRange.
    ''' </summary>
    Private WithEvents XrReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' Repeats on each page; its rules sit at y=0, 41 and 45, giving one rule above the Heading1
    ''' title and a double rule below it.
    ''' </summary>
    Private WithEvents XrPageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' All three page-header rules start at x=3 and are 400 wide and 2 thick, the same span as the
    ''' title label, so they line up exactly above and below it.
    ''' </summary>
    Private WithEvents XrLinReportHeader1 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Spans y=3 to 41 (3+38), which fits between the top rule ending at 2 and the lower rule
    ''' starting at 41. It sets no font of its own, so its text comes from the Heading1 style, Arial
    ''' 16 bold.
    ''' </summary>
    Private WithEvents XrlblReportHeader As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' It covers y=41 to 43 and the next rule starts at 45, which leaves a 2-unit gap that reads as
    ''' a double line.
    ''' </summary>
    Private WithEvents XrLinReportHeader2 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' This rule ends at 47, which leaves 6 units of the 53-unit page header empty below it.
    ''' </summary>
    Private WithEvents XrLinReportHeader3 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The last row's rule ends at y=364 (344+19+1), which leaves 5 units before the 369 edge of
    ''' the band.
    ''' </summary>
    Private WithEvents XrDetail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Rows follow one pattern: for LastName, the caption and value start at y=24 and are 19 high,
    ''' so the rule lands at y=43, just under the value text.
    ''' </summary>
    Private WithEvents XrlblEmployeeID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Sits at y=22, which is 3 plus the row height of 19. It is 1 thick and 160 wide, so it
    ''' underlines only the value column from x=167 to 327.
    ''' </summary>
    Private WithEvents XrlinEmployeeID As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Right-aligned, as are BirthDate, HireDate, Photo and ReportsTo; every other value is
    ''' left-aligned.
    ''' </summary>
    Private WithEvents XrtxtEmployeeID As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Captions set ParentStyleUsing.UseFont to False, so they keep their own Arial 9.75 bold
    ''' instead of the inherited style font. Value labels make no such override.
    ''' </summary>
    Private WithEvents XrlblLastName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinLastName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtLastName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblFirstName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinFirstName As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtFirstName As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Rows begin at y=3, 24, 45, 67, 88, and so on, stepping 21, 21, 22 in turn. Moving one row
    ''' means shifting its caption, value and rule by the same amount.
    ''' </summary>
    Private WithEvents XrlblTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinTitle As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblTitleOfCourtesy As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinTitleOfCourtesy As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtTitleOfCourtesy As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' From this row on, the value label is right-aligned again, as it is for EmployeeID.
    ''' </summary>
    Private WithEvents XrlblBirthDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinBirthDate As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtBirthDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblHireDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinHireDate As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtHireDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblAddress As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinAddress As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtAddress As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCity As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCity As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblRegion As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinRegion As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtRegion As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPostalCode As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPostalCode As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinCountry As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtCountry As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblHomePhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinHomePhone As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtHomePhone As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblExtension As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinExtension As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtExtension As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblPhoto As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinPhoto As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtPhoto As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlblNotes As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinNotes As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtNotes As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' This is the last of the fifteen rows, at y=344. Its rule at y=363 is the lowest control
    ''' before the page break.
    ''' </summary>
    Private WithEvents XrlblReportsTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrlinReportsTo As DevExpress.XtraReports.UI.XRLine
    Private WithEvents XrtxtReportsTo As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Added last to the detail controls, after the ReportsTo row.
    ''' </summary>
    Private WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak
    ''' <summary>
    ''' Its labels abut left to right: "Page" spans 0–42, the number 42–78, "of" 78–96 and the count
    ''' 96–126. The rule runs 667 wide and stops where the print-date label begins.
    ''' </summary>
    Private WithEvents XrPageFooter As DevExpress.XtraReports.UI.PageFooterBand
    ''' <summary>
    ''' Its Tag is empty, unlike the ID_cap_ keys on the detail captions.
    ''' </summary>
    Private WithEvents XrlblPrintDate_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Runs along the top edge of the 24-unit footer. The labels start at y=6 and are 18 high, so
    ''' they reach exactly to the bottom of the band (6+18=24).
    ''' </summary>
    Private WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Starts empty with Tag "_", like XrtxtPageCount_.
    ''' </summary>
    Private WithEvents XrtxtPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Appears in the footer's Controls array before XrlblOf_ and XrlblPage_ even though it prints
    ''' to their right, so the array order does not follow x position.
    ''' </summary>
    Private WithEvents XrtxtPageCount_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Sets no TextAlign, unlike its neighbours, which are either centered or right-aligned.
    ''' </summary>
    Private WithEvents XrlblOf_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Right-aligned so that "Page" sits against the number label beginning at x=42. Together with
    ''' "of", it uses plain Arial 8.5, while the print-date label is bold.
    ''' </summary>
    Private WithEvents XrlblPage_ As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Holds no controls and has zero height.
    ''' </summary>
    Private WithEvents XrReportFooter As DevExpress.XtraReports.UI.ReportFooterBand

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim XrControlStyle1 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle2 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle3 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Dim XrControlStyle4 As DevExpress.XtraReports.UI.XRControlStyle = New DevExpress.XtraReports.UI.XRControlStyle(System.Drawing.SystemColors.Window, System.Drawing.SystemColors.ControlText, DevExpress.XtraReports.UI.XRBorderSide.None, 1, New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold), System.Drawing.SystemColors.ControlText)
        Me.XrReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.XrPageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrLinReportHeader1 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrlblReportHeader = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLinReportHeader2 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrLinReportHeader3 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrDetail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrlblEmployeeID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinEmployeeID = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtEmployeeID = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblLastName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinLastName = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtLastName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblFirstName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinFirstName = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtFirstName = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinTitle = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblTitleOfCourtesy = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinTitleOfCourtesy = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtTitleOfCourtesy = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblBirthDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinBirthDate = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtBirthDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblHireDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinHireDate = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtHireDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblAddress = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinAddress = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtAddress = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblCity = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinCity = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtCity = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblRegion = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinRegion = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtRegion = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblPostalCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinPostalCode = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtPostalCode = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblCountry = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinCountry = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtCountry = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblHomePhone = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinHomePhone = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtHomePhone = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblExtension = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinExtension = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtExtension = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblPhoto = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinPhoto = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtPhoto = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblNotes = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinNotes = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtNotes = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblReportsTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlinReportsTo = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtReportsTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPageBreak1 = New DevExpress.XtraReports.UI.XRPageBreak()
        Me.XrPageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.XrlblPrintDate_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine4 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrtxtPage_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrtxtPageCount_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblOf_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrlblPage_ = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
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
        Me.XrlblReportHeader.Text = "Employee"
        Me.XrlblReportHeader.Tag = "ID_cap_Employees"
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
        Me.XrDetail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrlblEmployeeID, Me.XrlinEmployeeID, Me.XrtxtEmployeeID, Me.XrlblLastName, Me.XrlinLastName, Me.XrtxtLastName, Me.XrlblFirstName, Me.XrlinFirstName, Me.XrtxtFirstName, Me.XrlblTitle, Me.XrlinTitle, Me.XrtxtTitle, Me.XrlblTitleOfCourtesy, Me.XrlinTitleOfCourtesy, Me.XrtxtTitleOfCourtesy, Me.XrlblBirthDate, Me.XrlinBirthDate, Me.XrtxtBirthDate, Me.XrlblHireDate, Me.XrlinHireDate, Me.XrtxtHireDate, Me.XrlblAddress, Me.XrlinAddress, Me.XrtxtAddress, Me.XrlblCity, Me.XrlinCity, Me.XrtxtCity, Me.XrlblRegion, Me.XrlinRegion, Me.XrtxtRegion, Me.XrlblPostalCode, Me.XrlinPostalCode, Me.XrtxtPostalCode, Me.XrlblCountry, Me.XrlinCountry, Me.XrtxtCountry, Me.XrlblHomePhone, Me.XrlinHomePhone, Me.XrtxtHomePhone, Me.XrlblExtension, Me.XrlinExtension, Me.XrtxtExtension, Me.XrlblPhoto, Me.XrlinPhoto, Me.XrtxtPhoto, Me.XrlblNotes, Me.XrlinNotes, Me.XrtxtNotes, Me.XrlblReportsTo, Me.XrlinReportsTo, Me.XrtxtReportsTo, Me.XrPageBreak1})
        Me.XrDetail.Height = 369
        Me.XrDetail.Name = "XrDetail"
        '
        'XrlblEmployeeID
        '
        Me.XrlblEmployeeID.Location = New System.Drawing.Point(3, 3)
        Me.XrlblEmployeeID.Name = "XrlblEmployeeID"
        Me.XrlblEmployeeID.Size = New System.Drawing.Size(160, 19)
        Me.XrlblEmployeeID.Text = "#"
        Me.XrlblEmployeeID.Tag = "ID_cap_Employees_EmployeeID"
        Me.XrlblEmployeeID.ParentStyleUsing.UseFont = False
        Me.XrlblEmployeeID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinEmployeeID
        '
        Me.XrlinEmployeeID.Location = New System.Drawing.Point(167, 22)
        Me.XrlinEmployeeID.Name = "XrlinEmployeeID"
        Me.XrlinEmployeeID.Size = New System.Drawing.Size(160, 1)
        Me.XrlinEmployeeID.LineWidth = 1
        '
        'XrtxtEmployeeID
        '
        Me.XrtxtEmployeeID.Location = New System.Drawing.Point(167, 3)
        Me.XrtxtEmployeeID.Name = "XrtxtEmployeeID"
        Me.XrtxtEmployeeID.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtEmployeeID.Text = ""
        Me.XrtxtEmployeeID.Tag = "_EmployeeID"
        Me.XrtxtEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlblLastName
        '
        Me.XrlblLastName.Location = New System.Drawing.Point(3, 24)
        Me.XrlblLastName.Name = "XrlblLastName"
        Me.XrlblLastName.Size = New System.Drawing.Size(160, 19)
        Me.XrlblLastName.Text = "Last Name"
        Me.XrlblLastName.Tag = "ID_cap_Employees_LastName"
        Me.XrlblLastName.ParentStyleUsing.UseFont = False
        Me.XrlblLastName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinLastName
        '
        Me.XrlinLastName.Location = New System.Drawing.Point(167, 43)
        Me.XrlinLastName.Name = "XrlinLastName"
        Me.XrlinLastName.Size = New System.Drawing.Size(160, 1)
        Me.XrlinLastName.LineWidth = 1
        '
        'XrtxtLastName
        '
        Me.XrtxtLastName.Location = New System.Drawing.Point(167, 24)
        Me.XrtxtLastName.Name = "XrtxtLastName"
        Me.XrtxtLastName.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtLastName.Text = ""
        Me.XrtxtLastName.Tag = "_LastName"
        Me.XrtxtLastName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblFirstName
        '
        Me.XrlblFirstName.Location = New System.Drawing.Point(3, 45)
        Me.XrlblFirstName.Name = "XrlblFirstName"
        Me.XrlblFirstName.Size = New System.Drawing.Size(160, 19)
        Me.XrlblFirstName.Text = "First Name"
        Me.XrlblFirstName.Tag = "ID_cap_Employees_FirstName"
        Me.XrlblFirstName.ParentStyleUsing.UseFont = False
        Me.XrlblFirstName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinFirstName
        '
        Me.XrlinFirstName.Location = New System.Drawing.Point(167, 64)
        Me.XrlinFirstName.Name = "XrlinFirstName"
        Me.XrlinFirstName.Size = New System.Drawing.Size(160, 1)
        Me.XrlinFirstName.LineWidth = 1
        '
        'XrtxtFirstName
        '
        Me.XrtxtFirstName.Location = New System.Drawing.Point(167, 45)
        Me.XrtxtFirstName.Name = "XrtxtFirstName"
        Me.XrtxtFirstName.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtFirstName.Text = ""
        Me.XrtxtFirstName.Tag = "_FirstName"
        Me.XrtxtFirstName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblTitle
        '
        Me.XrlblTitle.Location = New System.Drawing.Point(3, 67)
        Me.XrlblTitle.Name = "XrlblTitle"
        Me.XrlblTitle.Size = New System.Drawing.Size(160, 19)
        Me.XrlblTitle.Text = "Title"
        Me.XrlblTitle.Tag = "ID_cap_Employees_Title"
        Me.XrlblTitle.ParentStyleUsing.UseFont = False
        Me.XrlblTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinTitle
        '
        Me.XrlinTitle.Location = New System.Drawing.Point(167, 86)
        Me.XrlinTitle.Name = "XrlinTitle"
        Me.XrlinTitle.Size = New System.Drawing.Size(160, 1)
        Me.XrlinTitle.LineWidth = 1
        '
        'XrtxtTitle
        '
        Me.XrtxtTitle.Location = New System.Drawing.Point(167, 67)
        Me.XrtxtTitle.Name = "XrtxtTitle"
        Me.XrtxtTitle.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtTitle.Text = ""
        Me.XrtxtTitle.Tag = "_Title"
        Me.XrtxtTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblTitleOfCourtesy
        '
        Me.XrlblTitleOfCourtesy.Location = New System.Drawing.Point(3, 88)
        Me.XrlblTitleOfCourtesy.Name = "XrlblTitleOfCourtesy"
        Me.XrlblTitleOfCourtesy.Size = New System.Drawing.Size(160, 19)
        Me.XrlblTitleOfCourtesy.Text = "Title Of Courtesy"
        Me.XrlblTitleOfCourtesy.Tag = "ID_cap_Employees_TitleOfCourtesy"
        Me.XrlblTitleOfCourtesy.ParentStyleUsing.UseFont = False
        Me.XrlblTitleOfCourtesy.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinTitleOfCourtesy
        '
        Me.XrlinTitleOfCourtesy.Location = New System.Drawing.Point(167, 107)
        Me.XrlinTitleOfCourtesy.Name = "XrlinTitleOfCourtesy"
        Me.XrlinTitleOfCourtesy.Size = New System.Drawing.Size(160, 1)
        Me.XrlinTitleOfCourtesy.LineWidth = 1
        '
        'XrtxtTitleOfCourtesy
        '
        Me.XrtxtTitleOfCourtesy.Location = New System.Drawing.Point(167, 88)
        Me.XrtxtTitleOfCourtesy.Name = "XrtxtTitleOfCourtesy"
        Me.XrtxtTitleOfCourtesy.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtTitleOfCourtesy.Text = ""
        Me.XrtxtTitleOfCourtesy.Tag = "_TitleOfCourtesy"
        Me.XrtxtTitleOfCourtesy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblBirthDate
        '
        Me.XrlblBirthDate.Location = New System.Drawing.Point(3, 109)
        Me.XrlblBirthDate.Name = "XrlblBirthDate"
        Me.XrlblBirthDate.Size = New System.Drawing.Size(160, 19)
        Me.XrlblBirthDate.Text = "Birth Date"
        Me.XrlblBirthDate.Tag = "ID_cap_Employees_BirthDate"
        Me.XrlblBirthDate.ParentStyleUsing.UseFont = False
        Me.XrlblBirthDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinBirthDate
        '
        Me.XrlinBirthDate.Location = New System.Drawing.Point(167, 128)
        Me.XrlinBirthDate.Name = "XrlinBirthDate"
        Me.XrlinBirthDate.Size = New System.Drawing.Size(160, 1)
        Me.XrlinBirthDate.LineWidth = 1
        '
        'XrtxtBirthDate
        '
        Me.XrtxtBirthDate.Location = New System.Drawing.Point(167, 109)
        Me.XrtxtBirthDate.Name = "XrtxtBirthDate"
        Me.XrtxtBirthDate.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtBirthDate.Text = ""
        Me.XrtxtBirthDate.Tag = "_BirthDate"
        Me.XrtxtBirthDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlblHireDate
        '
        Me.XrlblHireDate.Location = New System.Drawing.Point(3, 131)
        Me.XrlblHireDate.Name = "XrlblHireDate"
        Me.XrlblHireDate.Size = New System.Drawing.Size(160, 19)
        Me.XrlblHireDate.Text = "Hire Date"
        Me.XrlblHireDate.Tag = "ID_cap_Employees_HireDate"
        Me.XrlblHireDate.ParentStyleUsing.UseFont = False
        Me.XrlblHireDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinHireDate
        '
        Me.XrlinHireDate.Location = New System.Drawing.Point(167, 150)
        Me.XrlinHireDate.Name = "XrlinHireDate"
        Me.XrlinHireDate.Size = New System.Drawing.Size(160, 1)
        Me.XrlinHireDate.LineWidth = 1
        '
        'XrtxtHireDate
        '
        Me.XrtxtHireDate.Location = New System.Drawing.Point(167, 131)
        Me.XrtxtHireDate.Name = "XrtxtHireDate"
        Me.XrtxtHireDate.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtHireDate.Text = ""
        Me.XrtxtHireDate.Tag = "_HireDate"
        Me.XrtxtHireDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlblAddress
        '
        Me.XrlblAddress.Location = New System.Drawing.Point(3, 152)
        Me.XrlblAddress.Name = "XrlblAddress"
        Me.XrlblAddress.Size = New System.Drawing.Size(160, 19)
        Me.XrlblAddress.Text = "Address"
        Me.XrlblAddress.Tag = "ID_cap_Employees_Address"
        Me.XrlblAddress.ParentStyleUsing.UseFont = False
        Me.XrlblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinAddress
        '
        Me.XrlinAddress.Location = New System.Drawing.Point(167, 171)
        Me.XrlinAddress.Name = "XrlinAddress"
        Me.XrlinAddress.Size = New System.Drawing.Size(160, 1)
        Me.XrlinAddress.LineWidth = 1
        '
        'XrtxtAddress
        '
        Me.XrtxtAddress.Location = New System.Drawing.Point(167, 152)
        Me.XrtxtAddress.Name = "XrtxtAddress"
        Me.XrtxtAddress.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtAddress.Text = ""
        Me.XrtxtAddress.Tag = "_Address"
        Me.XrtxtAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblCity
        '
        Me.XrlblCity.Location = New System.Drawing.Point(3, 173)
        Me.XrlblCity.Name = "XrlblCity"
        Me.XrlblCity.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCity.Text = "City"
        Me.XrlblCity.Tag = "ID_cap_Employees_City"
        Me.XrlblCity.ParentStyleUsing.UseFont = False
        Me.XrlblCity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinCity
        '
        Me.XrlinCity.Location = New System.Drawing.Point(167, 192)
        Me.XrlinCity.Name = "XrlinCity"
        Me.XrlinCity.Size = New System.Drawing.Size(160, 1)
        Me.XrlinCity.LineWidth = 1
        '
        'XrtxtCity
        '
        Me.XrtxtCity.Location = New System.Drawing.Point(167, 173)
        Me.XrtxtCity.Name = "XrtxtCity"
        Me.XrtxtCity.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCity.Text = ""
        Me.XrtxtCity.Tag = "_City"
        Me.XrtxtCity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblRegion
        '
        Me.XrlblRegion.Location = New System.Drawing.Point(3, 195)
        Me.XrlblRegion.Name = "XrlblRegion"
        Me.XrlblRegion.Size = New System.Drawing.Size(160, 19)
        Me.XrlblRegion.Text = "Region"
        Me.XrlblRegion.Tag = "ID_cap_Employees_Region"
        Me.XrlblRegion.ParentStyleUsing.UseFont = False
        Me.XrlblRegion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinRegion
        '
        Me.XrlinRegion.Location = New System.Drawing.Point(167, 214)
        Me.XrlinRegion.Name = "XrlinRegion"
        Me.XrlinRegion.Size = New System.Drawing.Size(160, 1)
        Me.XrlinRegion.LineWidth = 1
        '
        'XrtxtRegion
        '
        Me.XrtxtRegion.Location = New System.Drawing.Point(167, 195)
        Me.XrtxtRegion.Name = "XrtxtRegion"
        Me.XrtxtRegion.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtRegion.Text = ""
        Me.XrtxtRegion.Tag = "_Region"
        Me.XrtxtRegion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblPostalCode
        '
        Me.XrlblPostalCode.Location = New System.Drawing.Point(3, 216)
        Me.XrlblPostalCode.Name = "XrlblPostalCode"
        Me.XrlblPostalCode.Size = New System.Drawing.Size(160, 19)
        Me.XrlblPostalCode.Text = "Postal Code"
        Me.XrlblPostalCode.Tag = "ID_cap_Employees_PostalCode"
        Me.XrlblPostalCode.ParentStyleUsing.UseFont = False
        Me.XrlblPostalCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinPostalCode
        '
        Me.XrlinPostalCode.Location = New System.Drawing.Point(167, 235)
        Me.XrlinPostalCode.Name = "XrlinPostalCode"
        Me.XrlinPostalCode.Size = New System.Drawing.Size(160, 1)
        Me.XrlinPostalCode.LineWidth = 1
        '
        'XrtxtPostalCode
        '
        Me.XrtxtPostalCode.Location = New System.Drawing.Point(167, 216)
        Me.XrtxtPostalCode.Name = "XrtxtPostalCode"
        Me.XrtxtPostalCode.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtPostalCode.Text = ""
        Me.XrtxtPostalCode.Tag = "_PostalCode"
        Me.XrtxtPostalCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblCountry
        '
        Me.XrlblCountry.Location = New System.Drawing.Point(3, 237)
        Me.XrlblCountry.Name = "XrlblCountry"
        Me.XrlblCountry.Size = New System.Drawing.Size(160, 19)
        Me.XrlblCountry.Text = "Country"
        Me.XrlblCountry.Tag = "ID_cap_Employees_Country"
        Me.XrlblCountry.ParentStyleUsing.UseFont = False
        Me.XrlblCountry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinCountry
        '
        Me.XrlinCountry.Location = New System.Drawing.Point(167, 256)
        Me.XrlinCountry.Name = "XrlinCountry"
        Me.XrlinCountry.Size = New System.Drawing.Size(160, 1)
        Me.XrlinCountry.LineWidth = 1
        '
        'XrtxtCountry
        '
        Me.XrtxtCountry.Location = New System.Drawing.Point(167, 237)
        Me.XrtxtCountry.Name = "XrtxtCountry"
        Me.XrtxtCountry.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtCountry.Text = ""
        Me.XrtxtCountry.Tag = "_Country"
        Me.XrtxtCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblHomePhone
        '
        Me.XrlblHomePhone.Location = New System.Drawing.Point(3, 259)
        Me.XrlblHomePhone.Name = "XrlblHomePhone"
        Me.XrlblHomePhone.Size = New System.Drawing.Size(160, 19)
        Me.XrlblHomePhone.Text = "Home Phone"
        Me.XrlblHomePhone.Tag = "ID_cap_Employees_HomePhone"
        Me.XrlblHomePhone.ParentStyleUsing.UseFont = False
        Me.XrlblHomePhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinHomePhone
        '
        Me.XrlinHomePhone.Location = New System.Drawing.Point(167, 278)
        Me.XrlinHomePhone.Name = "XrlinHomePhone"
        Me.XrlinHomePhone.Size = New System.Drawing.Size(160, 1)
        Me.XrlinHomePhone.LineWidth = 1
        '
        'XrtxtHomePhone
        '
        Me.XrtxtHomePhone.Location = New System.Drawing.Point(167, 259)
        Me.XrtxtHomePhone.Name = "XrtxtHomePhone"
        Me.XrtxtHomePhone.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtHomePhone.Text = ""
        Me.XrtxtHomePhone.Tag = "_HomePhone"
        Me.XrtxtHomePhone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblExtension
        '
        Me.XrlblExtension.Location = New System.Drawing.Point(3, 280)
        Me.XrlblExtension.Name = "XrlblExtension"
        Me.XrlblExtension.Size = New System.Drawing.Size(160, 19)
        Me.XrlblExtension.Text = "Extension"
        Me.XrlblExtension.Tag = "ID_cap_Employees_Extension"
        Me.XrlblExtension.ParentStyleUsing.UseFont = False
        Me.XrlblExtension.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinExtension
        '
        Me.XrlinExtension.Location = New System.Drawing.Point(167, 299)
        Me.XrlinExtension.Name = "XrlinExtension"
        Me.XrlinExtension.Size = New System.Drawing.Size(160, 1)
        Me.XrlinExtension.LineWidth = 1
        '
        'XrtxtExtension
        '
        Me.XrtxtExtension.Location = New System.Drawing.Point(167, 280)
        Me.XrtxtExtension.Name = "XrtxtExtension"
        Me.XrtxtExtension.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtExtension.Text = ""
        Me.XrtxtExtension.Tag = "_Extension"
        Me.XrtxtExtension.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblPhoto
        '
        Me.XrlblPhoto.Location = New System.Drawing.Point(3, 301)
        Me.XrlblPhoto.Name = "XrlblPhoto"
        Me.XrlblPhoto.Size = New System.Drawing.Size(160, 19)
        Me.XrlblPhoto.Text = "Photo"
        Me.XrlblPhoto.Tag = "ID_cap_Employees_Photo"
        Me.XrlblPhoto.ParentStyleUsing.UseFont = False
        Me.XrlblPhoto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinPhoto
        '
        Me.XrlinPhoto.Location = New System.Drawing.Point(167, 320)
        Me.XrlinPhoto.Name = "XrlinPhoto"
        Me.XrlinPhoto.Size = New System.Drawing.Size(160, 1)
        Me.XrlinPhoto.LineWidth = 1
        '
        'XrtxtPhoto
        '
        Me.XrtxtPhoto.Location = New System.Drawing.Point(167, 301)
        Me.XrtxtPhoto.Name = "XrtxtPhoto"
        Me.XrtxtPhoto.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtPhoto.Text = ""
        Me.XrtxtPhoto.Tag = "_Photo"
        Me.XrtxtPhoto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrlblNotes
        '
        Me.XrlblNotes.Location = New System.Drawing.Point(3, 323)
        Me.XrlblNotes.Name = "XrlblNotes"
        Me.XrlblNotes.Size = New System.Drawing.Size(160, 19)
        Me.XrlblNotes.Text = "Notes"
        Me.XrlblNotes.Tag = "ID_cap_Employees_Notes"
        Me.XrlblNotes.ParentStyleUsing.UseFont = False
        Me.XrlblNotes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinNotes
        '
        Me.XrlinNotes.Location = New System.Drawing.Point(167, 342)
        Me.XrlinNotes.Name = "XrlinNotes"
        Me.XrlinNotes.Size = New System.Drawing.Size(160, 1)
        Me.XrlinNotes.LineWidth = 1
        '
        'XrtxtNotes
        '
        Me.XrtxtNotes.Location = New System.Drawing.Point(167, 323)
        Me.XrtxtNotes.Name = "XrtxtNotes"
        Me.XrtxtNotes.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtNotes.Text = ""
        Me.XrtxtNotes.Tag = "_Notes"
        Me.XrtxtNotes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XrlblReportsTo
        '
        Me.XrlblReportsTo.Location = New System.Drawing.Point(3, 344)
        Me.XrlblReportsTo.Name = "XrlblReportsTo"
        Me.XrlblReportsTo.Size = New System.Drawing.Size(160, 19)
        Me.XrlblReportsTo.Text = "Reports To"
        Me.XrlblReportsTo.Tag = "ID_cap_Employees_ReportsTo"
        Me.XrlblReportsTo.ParentStyleUsing.UseFont = False
        Me.XrlblReportsTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'XrlinReportsTo
        '
        Me.XrlinReportsTo.Location = New System.Drawing.Point(167, 363)
        Me.XrlinReportsTo.Name = "XrlinReportsTo"
        Me.XrlinReportsTo.Size = New System.Drawing.Size(160, 1)
        Me.XrlinReportsTo.LineWidth = 1
        '
        'XrtxtReportsTo
        '
        Me.XrtxtReportsTo.Location = New System.Drawing.Point(167, 344)
        Me.XrtxtReportsTo.Name = "XrtxtReportsTo"
        Me.XrtxtReportsTo.Size = New System.Drawing.Size(160, 19)
        Me.XrtxtReportsTo.Text = ""
        Me.XrtxtReportsTo.Tag = "_ReportsTo"
        Me.XrtxtReportsTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XrPageBreak1
        '
        Me.XrPageBreak1.Location = New System.Drawing.Point(9, 392)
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
        'rptEmployees
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.XrReportHeader, Me.XrPageHeader, Me.XrDetail, Me.XrPageFooter, Me.XrReportFooter})
        Me.StyleSheet.Add("Normal", XrControlStyle1)
        Me.StyleSheet.Add("Heading1", XrControlStyle2)
        Me.StyleSheet.Add("Heading2", XrControlStyle3)
        Me.StyleSheet.Add("Heading3", XrControlStyle4)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
