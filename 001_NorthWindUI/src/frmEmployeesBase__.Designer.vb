Imports VelreLor.Windows.Forms
Imports VelreLor.Windows.Controls

Partial Public Class frmEmployeesBase__
    Inherits CXMdiChildForm

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Protected Friend WithEvents txtEmployeeID As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents tpCompany__ As System.Windows.Forms.TabPage
    Protected Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Protected Friend WithEvents lblAge As System.Windows.Forms.Label
    Protected Friend WithEvents txtAddress As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblEmployeeID As System.Windows.Forms.Label
    Protected Friend WithEvents lblAddress As System.Windows.Forms.Label
    Protected Friend WithEvents txtLastName As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents txtCity As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblLastName As System.Windows.Forms.Label
    Protected Friend WithEvents lblCity As System.Windows.Forms.Label
    Protected Friend WithEvents txtFirstName As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Protected Friend WithEvents tpContact__ As System.Windows.Forms.TabPage
    Protected Friend WithEvents txtTitle As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblTitle As System.Windows.Forms.Label
    Protected Friend WithEvents txtTitleOfCourtesy As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblTitleOfCourtesy As System.Windows.Forms.Label
    Protected Friend WithEvents dteBirthDate As DevExpress.XtraEditors.DateEdit
    Protected Friend WithEvents txtCountry As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblBirthDate As System.Windows.Forms.Label
    Protected Friend WithEvents lblCountry As System.Windows.Forms.Label
    Protected Friend WithEvents dteHireDate As DevExpress.XtraEditors.DateEdit
    Protected Friend WithEvents lblHireDate As System.Windows.Forms.Label
    Protected Friend WithEvents cogRegion As CXOptionGroup
    Protected Friend WithEvents cogRegion_EU As System.Windows.Forms.RadioButton
    Protected Friend WithEvents cogRegion_US As System.Windows.Forms.RadioButton
    Protected Friend WithEvents txtAge As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents cogRegion_CA As System.Windows.Forms.RadioButton
    Protected Friend WithEvents cogRegion_JP As System.Windows.Forms.RadioButton
    Protected Friend WithEvents txtPostalCode As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents cogRegion_AF As System.Windows.Forms.RadioButton
    Protected Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Protected Friend WithEvents cogRegion_SA As System.Windows.Forms.RadioButton
    Protected Friend WithEvents tpGeneral__ As System.Windows.Forms.TabPage
    Protected Friend WithEvents cogRegion_AS As System.Windows.Forms.RadioButton
    Protected Friend WithEvents txtHomePhone As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblHomePhone As System.Windows.Forms.Label
    Protected Friend WithEvents txtExtension As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblExtension As System.Windows.Forms.Label
    Protected Friend WithEvents pcePhoto As DevExpress.XtraEditors.PictureEdit
    Protected Friend WithEvents lblPhoto As System.Windows.Forms.Label
    Protected Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblNotes As System.Windows.Forms.Label
    Protected Friend WithEvents lstReportsTo As System.Windows.Forms.ListBox
    Protected Friend WithEvents lblReportsTo As System.Windows.Forms.Label
    Protected Friend WithEvents tpOther___ As System.Windows.Forms.TabPage
#End Region

#Region " Data "

    <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
        Me.txtEmployeeID = New DevExpress.XtraEditors.TextEdit
        Me.lblEmployeeID = New System.Windows.Forms.Label
        Me.txtLastName = New DevExpress.XtraEditors.TextEdit
        Me.lblLastName = New System.Windows.Forms.Label
        Me.txtFirstName = New DevExpress.XtraEditors.TextEdit
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.txtTitle = New DevExpress.XtraEditors.TextEdit
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitleOfCourtesy = New DevExpress.XtraEditors.TextEdit
        Me.lblTitleOfCourtesy = New System.Windows.Forms.Label
        Me.dteBirthDate = New DevExpress.XtraEditors.DateEdit
        Me.lblBirthDate = New System.Windows.Forms.Label
        Me.dteHireDate = New DevExpress.XtraEditors.DateEdit
        Me.lblHireDate = New System.Windows.Forms.Label
        Me.txtAddress = New DevExpress.XtraEditors.TextEdit
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtCity = New DevExpress.XtraEditors.TextEdit
        Me.lblCity = New System.Windows.Forms.Label
        Me.cogRegion = New VelreLor.Windows.Controls.CXOptionGroup
        Me.cogRegion_EU = New System.Windows.Forms.RadioButton
        Me.cogRegion_US = New System.Windows.Forms.RadioButton
        Me.cogRegion_CA = New System.Windows.Forms.RadioButton
        Me.cogRegion_JP = New System.Windows.Forms.RadioButton
        Me.cogRegion_AF = New System.Windows.Forms.RadioButton
        Me.cogRegion_SA = New System.Windows.Forms.RadioButton
        Me.cogRegion_AS = New System.Windows.Forms.RadioButton
        Me.txtPostalCode = New DevExpress.XtraEditors.TextEdit
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.txtCountry = New DevExpress.XtraEditors.TextEdit
        Me.lblCountry = New System.Windows.Forms.Label
        Me.txtHomePhone = New DevExpress.XtraEditors.TextEdit
        Me.lblHomePhone = New System.Windows.Forms.Label
        Me.txtExtension = New DevExpress.XtraEditors.TextEdit
        Me.lblExtension = New System.Windows.Forms.Label
        Me.pcePhoto = New DevExpress.XtraEditors.PictureEdit
        Me.lblPhoto = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.lblNotes = New System.Windows.Forms.Label
        Me.lstReportsTo = New System.Windows.Forms.ListBox
        Me.lblReportsTo = New System.Windows.Forms.Label
        Me.txtAge = New DevExpress.XtraEditors.TextEdit
        Me.lblAge = New System.Windows.Forms.Label
        Me.tpGeneral__ = New System.Windows.Forms.TabPage
        Me.tpCompany__ = New System.Windows.Forms.TabPage
        Me.tpContact__ = New System.Windows.Forms.TabPage
        Me.tpOther___ = New System.Windows.Forms.TabPage
        Me.tabMain = New System.Windows.Forms.TabControl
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
        Me.lblEmployeeID.TabIndex = 1
        Me.lblEmployeeID.Text = "#"
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(138, 32)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(225, 21)
        Me.txtLastName.TabIndex = 4
        '
        'lblLastName
        '
        Me.lblLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblLastName.Location = New System.Drawing.Point(10, 34)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(121, 17)
        Me.lblLastName.TabIndex = 3
        Me.lblLastName.Text = "Last Name"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(138, 53)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(225, 21)
        Me.txtFirstName.TabIndex = 6
        '
        'lblFirstName
        '
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.Location = New System.Drawing.Point(10, 56)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(121, 17)
        Me.lblFirstName.TabIndex = 5
        Me.lblFirstName.Text = "First Name"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(138, 75)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(225, 21)
        Me.txtTitle.TabIndex = 8
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Location = New System.Drawing.Point(10, 77)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(121, 17)
        Me.lblTitle.TabIndex = 7
        Me.lblTitle.Text = "Title"
        '
        'txtTitleOfCourtesy
        '
        Me.txtTitleOfCourtesy.Location = New System.Drawing.Point(138, 97)
        Me.txtTitleOfCourtesy.Name = "txtTitleOfCourtesy"
        Me.txtTitleOfCourtesy.Size = New System.Drawing.Size(225, 21)
        Me.txtTitleOfCourtesy.TabIndex = 10
        '
        'lblTitleOfCourtesy
        '
        Me.lblTitleOfCourtesy.BackColor = System.Drawing.Color.Transparent
        Me.lblTitleOfCourtesy.Location = New System.Drawing.Point(10, 99)
        Me.lblTitleOfCourtesy.Name = "lblTitleOfCourtesy"
        Me.lblTitleOfCourtesy.Size = New System.Drawing.Size(121, 17)
        Me.lblTitleOfCourtesy.TabIndex = 9
        Me.lblTitleOfCourtesy.Text = "Title Of Courtesy"
        '
        'dteBirthDate
        '
        Me.dteBirthDate.Location = New System.Drawing.Point(138, 118)
        Me.dteBirthDate.Name = "dteBirthDate"
        Me.dteBirthDate.Size = New System.Drawing.Size(225, 21)
        Me.dteBirthDate.TabIndex = 12
        Me.dteBirthDate.DateTime = System.DateTime.Today
        '
        'lblBirthDate
        '
        Me.lblBirthDate.BackColor = System.Drawing.Color.Transparent
        Me.lblBirthDate.Location = New System.Drawing.Point(10, 121)
        Me.lblBirthDate.Name = "lblBirthDate"
        Me.lblBirthDate.Size = New System.Drawing.Size(121, 17)
        Me.lblBirthDate.TabIndex = 11
        Me.lblBirthDate.Text = "Birth Date"
        '
        'dteHireDate
        '
        Me.dteHireDate.Location = New System.Drawing.Point(138, 10)
        Me.dteHireDate.Name = "dteHireDate"
        Me.dteHireDate.Size = New System.Drawing.Size(225, 21)
        Me.dteHireDate.TabIndex = 2
        Me.dteHireDate.DateTime = System.DateTime.Today
        '
        'lblHireDate
        '
        Me.lblHireDate.BackColor = System.Drawing.Color.Transparent
        Me.lblHireDate.Location = New System.Drawing.Point(10, 12)
        Me.lblHireDate.Name = "lblHireDate"
        Me.lblHireDate.Size = New System.Drawing.Size(121, 17)
        Me.lblHireDate.TabIndex = 1
        Me.lblHireDate.Text = "Hire Date"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(138, 10)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(225, 21)
        Me.txtAddress.TabIndex = 2
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Location = New System.Drawing.Point(10, 12)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(121, 17)
        Me.lblAddress.TabIndex = 1
        Me.lblAddress.Text = "Address"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(138, 32)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(225, 21)
        Me.txtCity.TabIndex = 4
        '
        'lblCity
        '
        Me.lblCity.BackColor = System.Drawing.Color.Transparent
        Me.lblCity.Location = New System.Drawing.Point(10, 34)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(121, 17)
        Me.lblCity.TabIndex = 3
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
        Me.cogRegion.TabIndex = 12
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(138, 157)
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(225, 21)
        Me.txtPostalCode.TabIndex = 14
        '
        'lblPostalCode
        '
        Me.lblPostalCode.BackColor = System.Drawing.Color.Transparent
        Me.lblPostalCode.Location = New System.Drawing.Point(10, 160)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(121, 17)
        Me.lblPostalCode.TabIndex = 13
        Me.lblPostalCode.Text = "Postal Code"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(138, 179)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(225, 21)
        Me.txtCountry.TabIndex = 16
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Location = New System.Drawing.Point(10, 181)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(121, 17)
        Me.lblCountry.TabIndex = 15
        Me.lblCountry.Text = "Country"
        '
        'txtHomePhone
        '
        Me.txtHomePhone.Location = New System.Drawing.Point(138, 201)
        Me.txtHomePhone.Name = "txtHomePhone"
        Me.txtHomePhone.Size = New System.Drawing.Size(225, 21)
        Me.txtHomePhone.TabIndex = 18
        '
        'lblHomePhone
        '
        Me.lblHomePhone.BackColor = System.Drawing.Color.Transparent
        Me.lblHomePhone.Location = New System.Drawing.Point(10, 203)
        Me.lblHomePhone.Name = "lblHomePhone"
        Me.lblHomePhone.Size = New System.Drawing.Size(121, 17)
        Me.lblHomePhone.TabIndex = 17
        Me.lblHomePhone.Text = "Home Phone"
        '
        'txtExtension
        '
        Me.txtExtension.Location = New System.Drawing.Point(138, 32)
        Me.txtExtension.Name = "txtExtension"
        Me.txtExtension.Size = New System.Drawing.Size(225, 21)
        Me.txtExtension.TabIndex = 4
        '
        'lblExtension
        '
        Me.lblExtension.BackColor = System.Drawing.Color.Transparent
        Me.lblExtension.Location = New System.Drawing.Point(10, 34)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(121, 17)
        Me.lblExtension.TabIndex = 3
        Me.lblExtension.Text = "Extension"
        '
        'pcePhoto
        '
        Me.pcePhoto.Location = New System.Drawing.Point(138, 131)
        Me.pcePhoto.Name = "pcePhoto"
        Me.pcePhoto.Size = New System.Drawing.Size(225, 251)
        Me.pcePhoto.TabIndex = 8
        Me.pcePhoto.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Clip
        '
        'lblPhoto
        '
        Me.lblPhoto.BackColor = System.Drawing.Color.Transparent
        Me.lblPhoto.Location = New System.Drawing.Point(10, 133)
        Me.lblPhoto.Name = "lblPhoto"
        Me.lblPhoto.Size = New System.Drawing.Size(121, 17)
        Me.lblPhoto.TabIndex = 67
        Me.lblPhoto.Text = "Photo"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(138, 140)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(225, 212)
        Me.txtNotes.TabIndex = 16
        Me.txtNotes.Multiline = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'lblNotes
        '
        Me.lblNotes.BackColor = System.Drawing.Color.Transparent
        Me.lblNotes.Location = New System.Drawing.Point(10, 142)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(121, 17)
        Me.lblNotes.TabIndex = 13
        Me.lblNotes.Text = "Notes"
        '
        'lstReportsTo
        '
        Me.lstReportsTo.ItemHeight = 12
        Me.lstReportsTo.Location = New System.Drawing.Point(138, 56)
        Me.lstReportsTo.Name = "lstReportsTo"
        Me.lstReportsTo.Size = New System.Drawing.Size(225, 72)
        Me.lstReportsTo.TabIndex = 9
        '
        'lblReportsTo
        '
        Me.lblReportsTo.BackColor = System.Drawing.Color.Transparent
        Me.lblReportsTo.Location = New System.Drawing.Point(10, 58)
        Me.lblReportsTo.Name = "lblReportsTo"
        Me.lblReportsTo.Size = New System.Drawing.Size(121, 17)
        Me.lblReportsTo.TabIndex = 69
        Me.lblReportsTo.Text = "Reports To"
        '
        'txtAge
        '
        Me.txtAge.Location = New System.Drawing.Point(138, 10)
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(225, 21)
        Me.txtAge.TabIndex = 2
        '
        'lblAge
        '
        Me.lblAge.BackColor = System.Drawing.Color.Transparent
        Me.lblAge.Location = New System.Drawing.Point(10, 12)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(121, 17)
        Me.lblAge.TabIndex = 1
        Me.lblAge.Text = "Age"
        '
        'tpGeneral__
        '
        Me.tpGeneral__.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtEmployeeID, Me.lblEmployeeID, Me.txtLastName, Me.lblLastName, Me.txtFirstName, Me.lblFirstName, Me.txtTitle, Me.lblTitle, Me.txtTitleOfCourtesy, Me.lblTitleOfCourtesy, Me.dteBirthDate, Me.lblBirthDate, Me.txtNotes, Me.lblNotes})
        Me.tpGeneral__.Location = New System.Drawing.Point(0, 0)
        Me.tpGeneral__.Name = "tpGeneral__"
        Me.tpGeneral__.Size = New System.Drawing.Size(392, 264)
        Me.tpGeneral__.TabIndex = 0
        Me.tpGeneral__.Text = "General"
        Me.tpGeneral__.AutoScroll = True
        '
        'tpCompany__
        '
        Me.tpCompany__.Controls.AddRange(New System.Windows.Forms.Control() {Me.dteHireDate, Me.lblHireDate, Me.txtExtension, Me.lblExtension, Me.pcePhoto, Me.lblPhoto, Me.lstReportsTo, Me.lblReportsTo})
        Me.tpCompany__.Location = New System.Drawing.Point(0, 0)
        Me.tpCompany__.Name = "tpCompany__"
        Me.tpCompany__.Size = New System.Drawing.Size(392, 264)
        Me.tpCompany__.TabIndex = 0
        Me.tpCompany__.Text = "Company"
        Me.tpCompany__.AutoScroll = True
        '
        'tpContact__
        '
        Me.tpContact__.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtAddress, Me.lblAddress, Me.txtCity, Me.lblCity, Me.cogRegion, Me.txtPostalCode, Me.lblPostalCode, Me.txtCountry, Me.lblCountry, Me.txtHomePhone, Me.lblHomePhone})
        Me.tpContact__.Location = New System.Drawing.Point(0, 0)
        Me.tpContact__.Name = "tpContact__"
        Me.tpContact__.Size = New System.Drawing.Size(392, 264)
        Me.tpContact__.TabIndex = 0
        Me.tpContact__.Text = "Contact"
        Me.tpContact__.AutoScroll = True
        '
        'tpOther___
        '
        Me.tpOther___.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtAge, Me.lblAge})
        Me.tpOther___.Location = New System.Drawing.Point(0, 0)
        Me.tpOther___.Name = "tpOther___"
        Me.tpOther___.Size = New System.Drawing.Size(392, 264)
        Me.tpOther___.TabIndex = 0
        Me.tpOther___.Text = "Other"
        Me.tpOther___.AutoScroll = True
        '
        'tabMain
        '
        Me.tabMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.tpGeneral__, Me.tpCompany__, Me.tpContact__, Me.tpOther___})
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Size = New System.Drawing.Size(392, 264)
        Me.tabMain.TabIndex = 0
        Me.tabMain.Alignment = System.Windows.Forms.TabAlignment.Top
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

#End Region

End Class
