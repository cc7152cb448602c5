Partial Public Class frmEmployeesBase__
    Inherits VelreLor.Windows.Forms.CXMdiChildForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Protected Friend WithEvents txtEmployeeID As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblEmployeeID As System.Windows.Forms.Label
    Protected Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblLastName As System.Windows.Forms.Label
    Protected Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Protected Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblTitle As System.Windows.Forms.Label
    Protected Friend WithEvents txtTitleOfCourtesy As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblTitleOfCourtesy As System.Windows.Forms.Label
    Protected Friend WithEvents jccBirthDate As Janus.Windows.CalendarCombo.CalendarCombo
    Protected Friend WithEvents lblBirthDate As System.Windows.Forms.Label
    Protected Friend WithEvents jccHireDate As Janus.Windows.CalendarCombo.CalendarCombo
    Protected Friend WithEvents lblHireDate As System.Windows.Forms.Label
    Protected Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblAddress As System.Windows.Forms.Label
    Protected Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblCity As System.Windows.Forms.Label
    Protected Friend WithEvents cogRegion As VelreLor.Windows.Controls.CXOptionGroup
    Protected Friend WithEvents cogRegion_EU As System.Windows.Forms.RadioButton
    Protected Friend WithEvents cogRegion_US As System.Windows.Forms.RadioButton
    Protected Friend WithEvents cogRegion_CA As System.Windows.Forms.RadioButton
    Protected Friend WithEvents cogRegion_JP As System.Windows.Forms.RadioButton
    Protected Friend WithEvents cogRegion_AF As System.Windows.Forms.RadioButton
    Protected Friend WithEvents cogRegion_SA As System.Windows.Forms.RadioButton
    Protected Friend WithEvents cogRegion_AS As System.Windows.Forms.RadioButton
    Protected Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Protected Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblCountry As System.Windows.Forms.Label
    Protected Friend WithEvents txtHomePhone As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblHomePhone As System.Windows.Forms.Label
    Protected Friend WithEvents txtExtension As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblExtension As System.Windows.Forms.Label
    Protected Friend WithEvents picPhoto As VelreLor.Windows.Controls.CXPicture
    Protected Friend WithEvents lblPhoto As System.Windows.Forms.Label
    Protected Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblNotes As System.Windows.Forms.Label
    Protected Friend WithEvents lstReportsTo As System.Windows.Forms.ListBox
    Protected Friend WithEvents lblReportsTo As System.Windows.Forms.Label
    Protected Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblAge As System.Windows.Forms.Label
    Protected Friend WithEvents General__ As Janus.Windows.UI.Tab.UITabPage
    Protected Friend WithEvents Company__ As Janus.Windows.UI.Tab.UITabPage
    Protected Friend WithEvents Contact__ As Janus.Windows.UI.Tab.UITabPage
    Protected Friend WithEvents Other___ As Janus.Windows.UI.Tab.UITabPage
    Protected Friend WithEvents tabMain As Janus.Windows.UI.Tab.UITab

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtEmployeeID = New System.Windows.Forms.TextBox
        Me.lblEmployeeID = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.lblLastName = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitleOfCourtesy = New System.Windows.Forms.TextBox
        Me.lblTitleOfCourtesy = New System.Windows.Forms.Label
        Me.jccBirthDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.lblBirthDate = New System.Windows.Forms.Label
        Me.jccHireDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.lblHireDate = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.lblCity = New System.Windows.Forms.Label
        Me.cogRegion = New VelreLor.Windows.Controls.CXOptionGroup
        Me.cogRegion_EU = New System.Windows.Forms.RadioButton
        Me.cogRegion_US = New System.Windows.Forms.RadioButton
        Me.cogRegion_CA = New System.Windows.Forms.RadioButton
        Me.cogRegion_JP = New System.Windows.Forms.RadioButton
        Me.cogRegion_AF = New System.Windows.Forms.RadioButton
        Me.cogRegion_SA = New System.Windows.Forms.RadioButton
        Me.cogRegion_AS = New System.Windows.Forms.RadioButton
        Me.txtPostalCode = New System.Windows.Forms.TextBox
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.txtHomePhone = New System.Windows.Forms.TextBox
        Me.lblHomePhone = New System.Windows.Forms.Label
        Me.txtExtension = New System.Windows.Forms.TextBox
        Me.lblExtension = New System.Windows.Forms.Label
        Me.picPhoto = New VelreLor.Windows.Controls.CXPicture
        Me.lblPhoto = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.lblNotes = New System.Windows.Forms.Label
        Me.lstReportsTo = New System.Windows.Forms.ListBox
        Me.lblReportsTo = New System.Windows.Forms.Label
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.lblAge = New System.Windows.Forms.Label
        Me.General__ = New Janus.Windows.UI.Tab.UITabPage
        Me.Company__ = New Janus.Windows.UI.Tab.UITabPage
        Me.Contact__ = New Janus.Windows.UI.Tab.UITabPage
        Me.Other___ = New Janus.Windows.UI.Tab.UITabPage
        Me.tabMain = New Janus.Windows.UI.Tab.UITab
        Me.SuspendLayout()
        '
        'txtEmployeeID
        '
        Me.txtEmployeeID.Location = New System.Drawing.Point(138, 10)
        Me.txtEmployeeID.Name = "txtEmployeeID"
        Me.txtEmployeeID.Size = New System.Drawing.Size(225, 21)
        Me.txtEmployeeID.TabIndex = 2
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.BackColor = System.Drawing.Color.Transparent
        Me.lblEmployeeID.Location = New System.Drawing.Point(10, 12)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(121, 17)
        Me.lblEmployeeID.TabIndex = 2
        Me.lblEmployeeID.Text = "#"
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(138, 32)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(225, 21)
        Me.txtLastName.TabIndex = 3
        '
        'lblLastName
        '
        Me.lblLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblLastName.Location = New System.Drawing.Point(10, 34)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(121, 17)
        Me.lblLastName.TabIndex = 4
        Me.lblLastName.Text = "Last Name"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(138, 53)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(225, 21)
        Me.txtFirstName.TabIndex = 5
        '
        'lblFirstName
        '
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.Location = New System.Drawing.Point(10, 56)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(121, 17)
        Me.lblFirstName.TabIndex = 6
        Me.lblFirstName.Text = "First Name"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(138, 75)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(225, 21)
        Me.txtTitle.TabIndex = 7
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Location = New System.Drawing.Point(10, 77)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(121, 17)
        Me.lblTitle.TabIndex = 8
        Me.lblTitle.Text = "Title"
        '
        'txtTitleOfCourtesy
        '
        Me.txtTitleOfCourtesy.Location = New System.Drawing.Point(138, 97)
        Me.txtTitleOfCourtesy.Name = "txtTitleOfCourtesy"
        Me.txtTitleOfCourtesy.Size = New System.Drawing.Size(225, 21)
        Me.txtTitleOfCourtesy.TabIndex = 9
        '
        'lblTitleOfCourtesy
        '
        Me.lblTitleOfCourtesy.BackColor = System.Drawing.Color.Transparent
        Me.lblTitleOfCourtesy.Location = New System.Drawing.Point(10, 99)
        Me.lblTitleOfCourtesy.Name = "lblTitleOfCourtesy"
        Me.lblTitleOfCourtesy.Size = New System.Drawing.Size(121, 17)
        Me.lblTitleOfCourtesy.TabIndex = 10
        Me.lblTitleOfCourtesy.Text = "Title Of Courtesy"
        '
        'jccBirthDate
        '
        Me.jccBirthDate.BindableValue = CType(System.DateTime.Today, Object)
        '
        'jccBirthDate.DropDownCalendar
        '
        Me.jccBirthDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.jccBirthDate.DropDownCalendar.Name = ""
        Me.jccBirthDate.DropDownCalendar.Size = New System.Drawing.Size(164, 168)
        Me.jccBirthDate.DropDownCalendar.TabIndex = 0
        Me.jccBirthDate.Location = New System.Drawing.Point(138, 118)
        Me.jccBirthDate.Name = "jccBirthDate"
        Me.jccBirthDate.Size = New System.Drawing.Size(225, 21)
        Me.jccBirthDate.TabIndex = 11
        '
        'lblBirthDate
        '
        Me.lblBirthDate.BackColor = System.Drawing.Color.Transparent
        Me.lblBirthDate.Location = New System.Drawing.Point(10, 121)
        Me.lblBirthDate.Name = "lblBirthDate"
        Me.lblBirthDate.Size = New System.Drawing.Size(121, 17)
        Me.lblBirthDate.TabIndex = 12
        Me.lblBirthDate.Text = "Birth Date"
        '
        'jccHireDate
        '
        Me.jccHireDate.BindableValue = CType(System.DateTime.Today, Object)
        '
        'jccHireDate.DropDownCalendar
        '
        Me.jccHireDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.jccHireDate.DropDownCalendar.Name = ""
        Me.jccHireDate.DropDownCalendar.Size = New System.Drawing.Size(164, 168)
        Me.jccHireDate.DropDownCalendar.TabIndex = 0
        Me.jccHireDate.Location = New System.Drawing.Point(138, 10)
        Me.jccHireDate.Name = "jccHireDate"
        Me.jccHireDate.Size = New System.Drawing.Size(225, 21)
        Me.jccHireDate.TabIndex = 15
        '
        'lblHireDate
        '
        Me.lblHireDate.BackColor = System.Drawing.Color.Transparent
        Me.lblHireDate.Location = New System.Drawing.Point(10, 12)
        Me.lblHireDate.Name = "lblHireDate"
        Me.lblHireDate.Size = New System.Drawing.Size(121, 17)
        Me.lblHireDate.TabIndex = 16
        Me.lblHireDate.Text = "Hire Date"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(138, 10)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(225, 21)
        Me.txtAddress.TabIndex = 23
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Location = New System.Drawing.Point(10, 12)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(121, 17)
        Me.lblAddress.TabIndex = 24
        Me.lblAddress.Text = "Address"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(138, 32)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(225, 21)
        Me.txtCity.TabIndex = 25
        '
        'lblCity
        '
        Me.lblCity.BackColor = System.Drawing.Color.Transparent
        Me.lblCity.Location = New System.Drawing.Point(10, 34)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(121, 17)
        Me.lblCity.TabIndex = 26
        Me.lblCity.Text = "City"
        '
        'cogRegion_EU
        '
        Me.cogRegion_EU.Location = New System.Drawing.Point(18, 13)
        Me.cogRegion_EU.Name = "cogRegion_EU"
        Me.cogRegion_EU.Size = New System.Drawing.Size(130, 19)
        Me.cogRegion_EU.Text = "Europe"
        Me.cogRegion_EU.Tag = "EU"
        '
        'cogRegion_US
        '
        Me.cogRegion_US.Location = New System.Drawing.Point(160, 13)
        Me.cogRegion_US.Name = "cogRegion_US"
        Me.cogRegion_US.Size = New System.Drawing.Size(130, 19)
        Me.cogRegion_US.Text = "USA"
        Me.cogRegion_US.Tag = "US"
        '
        'cogRegion_CA
        '
        Me.cogRegion_CA.Location = New System.Drawing.Point(18, 33)
        Me.cogRegion_CA.Name = "cogRegion_CA"
        Me.cogRegion_CA.Size = New System.Drawing.Size(130, 19)
        Me.cogRegion_CA.Text = "Canada"
        Me.cogRegion_CA.Tag = "CA"
        '
        'cogRegion_JP
        '
        Me.cogRegion_JP.Location = New System.Drawing.Point(160, 33)
        Me.cogRegion_JP.Name = "cogRegion_JP"
        Me.cogRegion_JP.Size = New System.Drawing.Size(130, 19)
        Me.cogRegion_JP.Text = "Japan"
        Me.cogRegion_JP.Tag = "JP"
        '
        'cogRegion_AF
        '
        Me.cogRegion_AF.Location = New System.Drawing.Point(18, 53)
        Me.cogRegion_AF.Name = "cogRegion_AF"
        Me.cogRegion_AF.Size = New System.Drawing.Size(130, 19)
        Me.cogRegion_AF.Text = "Africa"
        Me.cogRegion_AF.Tag = "AF"
        '
        'cogRegion_SA
        '
        Me.cogRegion_SA.Location = New System.Drawing.Point(160, 53)
        Me.cogRegion_SA.Name = "cogRegion_SA"
        Me.cogRegion_SA.Size = New System.Drawing.Size(130, 19)
        Me.cogRegion_SA.Text = "South America"
        Me.cogRegion_SA.Tag = "SA"
        '
        'cogRegion_AS
        '
        Me.cogRegion_AS.Location = New System.Drawing.Point(18, 73)
        Me.cogRegion_AS.Name = "cogRegion_AS"
        Me.cogRegion_AS.Size = New System.Drawing.Size(130, 19)
        Me.cogRegion_AS.Text = "Asia"
        Me.cogRegion_AS.Tag = "AS"
        '
        'cogRegion
        '
        Me.cogRegion.BackColor = System.Drawing.Color.Transparent
        Me.cogRegion.Controls.AddRange(New System.Windows.Forms.Control() {Me.cogRegion_EU, Me.cogRegion_US, Me.cogRegion_CA, Me.cogRegion_JP, Me.cogRegion_AF, Me.cogRegion_SA, Me.cogRegion_AS})
        Me.cogRegion.Location = New System.Drawing.Point(10, 53)
        Me.cogRegion.Name = "cogRegion"
        Me.cogRegion.Size = New System.Drawing.Size(353, 103)
        Me.cogRegion.TabIndex = 27
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(138, 157)
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(225, 21)
        Me.txtPostalCode.TabIndex = 28
        '
        'lblPostalCode
        '
        Me.lblPostalCode.BackColor = System.Drawing.Color.Transparent
        Me.lblPostalCode.Location = New System.Drawing.Point(10, 160)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(121, 17)
        Me.lblPostalCode.TabIndex = 29
        Me.lblPostalCode.Text = "Postal Code"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(138, 179)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(225, 21)
        Me.txtCountry.TabIndex = 30
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Location = New System.Drawing.Point(10, 181)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(121, 17)
        Me.lblCountry.TabIndex = 31
        Me.lblCountry.Text = "Country"
        '
        'txtHomePhone
        '
        Me.txtHomePhone.Location = New System.Drawing.Point(138, 201)
        Me.txtHomePhone.Name = "txtHomePhone"
        Me.txtHomePhone.Size = New System.Drawing.Size(225, 21)
        Me.txtHomePhone.TabIndex = 32
        '
        'lblHomePhone
        '
        Me.lblHomePhone.BackColor = System.Drawing.Color.Transparent
        Me.lblHomePhone.Location = New System.Drawing.Point(10, 203)
        Me.lblHomePhone.Name = "lblHomePhone"
        Me.lblHomePhone.Size = New System.Drawing.Size(121, 17)
        Me.lblHomePhone.TabIndex = 33
        Me.lblHomePhone.Text = "Home Phone"
        '
        'txtExtension
        '
        Me.txtExtension.Location = New System.Drawing.Point(138, 32)
        Me.txtExtension.Name = "txtExtension"
        Me.txtExtension.Size = New System.Drawing.Size(225, 21)
        Me.txtExtension.TabIndex = 17
        '
        'lblExtension
        '
        Me.lblExtension.BackColor = System.Drawing.Color.Transparent
        Me.lblExtension.Location = New System.Drawing.Point(10, 34)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(121, 17)
        Me.lblExtension.TabIndex = 18
        Me.lblExtension.Text = "Extension"
        '
        'picPhoto
        '
        Me.picPhoto.Location = New System.Drawing.Point(138, 131)
        Me.picPhoto.Name = "picPhoto"
        Me.picPhoto.Size = New System.Drawing.Size(225, 251)
        Me.picPhoto.TabIndex = 21
        '
        'lblPhoto
        '
        Me.lblPhoto.BackColor = System.Drawing.Color.Transparent
        Me.lblPhoto.Location = New System.Drawing.Point(10, 133)
        Me.lblPhoto.Name = "lblPhoto"
        Me.lblPhoto.Size = New System.Drawing.Size(121, 17)
        Me.lblPhoto.TabIndex = 22
        Me.lblPhoto.Text = "Photo"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(138, 140)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(225, 212)
        Me.txtNotes.TabIndex = 13
        Me.txtNotes.Multiline = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'lblNotes
        '
        Me.lblNotes.BackColor = System.Drawing.Color.Transparent
        Me.lblNotes.Location = New System.Drawing.Point(10, 142)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(121, 17)
        Me.lblNotes.TabIndex = 14
        Me.lblNotes.Text = "Notes"
        '
        'lstReportsTo
        '
        Me.lstReportsTo.ItemHeight = 12
        Me.lstReportsTo.Location = New System.Drawing.Point(138, 56)
        Me.lstReportsTo.Name = "lstReportsTo"
        Me.lstReportsTo.Size = New System.Drawing.Size(225, 72)
        Me.lstReportsTo.TabIndex = 19
        '
        'lblReportsTo
        '
        Me.lblReportsTo.BackColor = System.Drawing.Color.Transparent
        Me.lblReportsTo.Location = New System.Drawing.Point(10, 58)
        Me.lblReportsTo.Name = "lblReportsTo"
        Me.lblReportsTo.Size = New System.Drawing.Size(121, 17)
        Me.lblReportsTo.TabIndex = 20
        Me.lblReportsTo.Text = "Reports To"
        '
        'txtAge
        '
        Me.txtAge.Location = New System.Drawing.Point(138, 10)
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(225, 21)
        Me.txtAge.TabIndex = 34
        '
        'lblAge
        '
        Me.lblAge.BackColor = System.Drawing.Color.Transparent
        Me.lblAge.Location = New System.Drawing.Point(10, 12)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(121, 17)
        Me.lblAge.TabIndex = 35
        Me.lblAge.Text = "Age"
        '
        'General__
        '
        Me.General__.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtEmployeeID, Me.lblEmployeeID, Me.txtLastName, Me.lblLastName, Me.txtFirstName, Me.lblFirstName, Me.txtTitle, Me.lblTitle, Me.txtTitleOfCourtesy, Me.lblTitleOfCourtesy, Me.jccBirthDate, Me.lblBirthDate, Me.txtNotes, Me.lblNotes})
        Me.General__.Location = New System.Drawing.Point(0, 0)
        Me.General__.Name = "General__"
        Me.General__.Size = New System.Drawing.Size(392, 264)
        Me.General__.TabIndex = 0
        Me.General__.Text = "General"
        Me.General__.AutoScroll = True
        '
        'Company__
        '
        Me.Company__.Controls.AddRange(New System.Windows.Forms.Control() {Me.jccHireDate, Me.lblHireDate, Me.txtExtension, Me.lblExtension, Me.picPhoto, Me.lblPhoto, Me.lstReportsTo, Me.lblReportsTo})
        Me.Company__.Location = New System.Drawing.Point(0, 0)
        Me.Company__.Name = "Company__"
        Me.Company__.Size = New System.Drawing.Size(392, 264)
        Me.Company__.TabIndex = 0
        Me.Company__.Text = "Company"
        Me.Company__.AutoScroll = True
        '
        'Contact__
        '
        Me.Contact__.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtAddress, Me.lblAddress, Me.txtCity, Me.lblCity, Me.cogRegion, Me.txtPostalCode, Me.lblPostalCode, Me.txtCountry, Me.lblCountry, Me.txtHomePhone, Me.lblHomePhone})
        Me.Contact__.Location = New System.Drawing.Point(0, 0)
        Me.Contact__.Name = "Contact__"
        Me.Contact__.Size = New System.Drawing.Size(392, 264)
        Me.Contact__.TabIndex = 0
        Me.Contact__.Text = "Contact"
        Me.Contact__.AutoScroll = True
        '
        'Other___
        '
        Me.Other___.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtAge, Me.lblAge})
        Me.Other___.Location = New System.Drawing.Point(0, 0)
        Me.Other___.Name = "Other___"
        Me.Other___.Size = New System.Drawing.Size(392, 264)
        Me.Other___.TabIndex = 0
        Me.Other___.Text = "Other"
        Me.Other___.AutoScroll = True
        '
        'tabMain
        '
        Me.tabMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.General__, Me.Company__, Me.Contact__, Me.Other___})
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Size = New System.Drawing.Size(392, 264)
        Me.tabMain.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.General__, Me.Company__, Me.Contact__, Me.Other___})
        Me.tabMain.TabIndex = 0
        Me.tabMain.VisualStyle = Janus.Windows.UI.Tab.TabVisualStyle.OfficeXP
        Me.tabMain.ItemSize = New System.Drawing.Size(22, 22)
        Me.tabMain.TabStripAlignment = Janus.Windows.UI.Tab.TabStripAlignment.Left
        '
        'frmEmployeesBase__
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ClientSize = New System.Drawing.Size(560, 421)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabMain})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Employees"
        Me.Text = "2137"
        Me.ResumeLayout(False)

    End Sub

End Class
