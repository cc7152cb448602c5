Partial Class frmSupplierBase__
    Inherits VelreLor.Windows.Forms.CXMdiChildForm

    'Form overrides dispose to clean up the component list.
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

    Protected Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblAddress As System.Windows.Forms.Label
    Protected Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblCity As System.Windows.Forms.Label
    Protected Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Protected Friend WithEvents txtContactName As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblContactName As System.Windows.Forms.Label
    Protected Friend WithEvents txtContactTitle As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblContactTitle As System.Windows.Forms.Label
    Protected Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblCountry As System.Windows.Forms.Label
    Protected Friend WithEvents mskFax As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblFax As System.Windows.Forms.Label
    Protected Friend WithEvents txtHomePage As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblHomePage As System.Windows.Forms.Label
    Protected Friend WithEvents mskPhone As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblPhone As System.Windows.Forms.Label
    Protected Friend WithEvents mskPostalCode As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Protected Friend WithEvents txtRegion As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblRegion As System.Windows.Forms.Label
    Protected Friend WithEvents txtSupplierID As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblSupplierID As System.Windows.Forms.Label
    Protected Friend WithEvents Address__frame As System.Windows.Forms.GroupBox
    Protected Friend WithEvents pnlMain As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.lblCity = New System.Windows.Forms.Label
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.txtContactName = New System.Windows.Forms.TextBox
        Me.lblContactName = New System.Windows.Forms.Label
        Me.txtContactTitle = New System.Windows.Forms.TextBox
        Me.lblContactTitle = New System.Windows.Forms.Label
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.mskFax = New System.Windows.Forms.TextBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.txtHomePage = New System.Windows.Forms.TextBox
        Me.lblHomePage = New System.Windows.Forms.Label
        Me.mskPhone = New System.Windows.Forms.TextBox
        Me.lblPhone = New System.Windows.Forms.Label
        Me.mskPostalCode = New System.Windows.Forms.TextBox
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.txtRegion = New System.Windows.Forms.TextBox
        Me.lblRegion = New System.Windows.Forms.Label
        Me.txtSupplierID = New System.Windows.Forms.TextBox
        Me.lblSupplierID = New System.Windows.Forms.Label
        Me.Address__frame = New System.Windows.Forms.GroupBox
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(138, 16)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(225, 21)
        Me.txtAddress.TabIndex = 3
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Location = New System.Drawing.Point(10, 18)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(121, 17)
        Me.lblAddress.TabIndex = 2
        Me.lblAddress.Text = "Address"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(138, 38)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(225, 21)
        Me.txtCity.TabIndex = 5
        '
        'lblCity
        '
        Me.lblCity.BackColor = System.Drawing.Color.Transparent
        Me.lblCity.Location = New System.Drawing.Point(10, 40)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(121, 17)
        Me.lblCity.TabIndex = 4
        Me.lblCity.Text = "City"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(236, 4)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(225, 21)
        Me.txtCompanyName.TabIndex = 16
        '
        'lblCompanyName
        '
        Me.lblCompanyName.BackColor = System.Drawing.Color.Transparent
        Me.lblCompanyName.Location = New System.Drawing.Point(129, 7)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(103, 17)
        Me.lblCompanyName.TabIndex = 36
        Me.lblCompanyName.Text = "Supplier Name"
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(171, 42)
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(225, 21)
        Me.txtContactName.TabIndex = 18
        '
        'lblContactName
        '
        Me.lblContactName.BackColor = System.Drawing.Color.Transparent
        Me.lblContactName.Location = New System.Drawing.Point(43, 44)
        Me.lblContactName.Name = "lblContactName"
        Me.lblContactName.Size = New System.Drawing.Size(121, 17)
        Me.lblContactName.TabIndex = 37
        Me.lblContactName.Text = "Supplier Contact"
        '
        'txtContactTitle
        '
        Me.txtContactTitle.Location = New System.Drawing.Point(171, 63)
        Me.txtContactTitle.Name = "txtContactTitle"
        Me.txtContactTitle.Size = New System.Drawing.Size(225, 21)
        Me.txtContactTitle.TabIndex = 20
        '
        'lblContactTitle
        '
        Me.lblContactTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblContactTitle.Location = New System.Drawing.Point(43, 66)
        Me.lblContactTitle.Name = "lblContactTitle"
        Me.lblContactTitle.Size = New System.Drawing.Size(121, 17)
        Me.lblContactTitle.TabIndex = 38
        Me.lblContactTitle.Text = "Supplier Contact Title"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(138, 59)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(225, 21)
        Me.txtCountry.TabIndex = 7
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Location = New System.Drawing.Point(10, 62)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(121, 17)
        Me.lblCountry.TabIndex = 6
        Me.lblCountry.Text = "Country"
        '
        'mskFax
        '
        Me.mskFax.Location = New System.Drawing.Point(171, 85)
        Me.mskFax.Name = "mskFax"
        Me.mskFax.Size = New System.Drawing.Size(225, 21)
        Me.mskFax.TabIndex = 21
        '
        'lblFax
        '
        Me.lblFax.BackColor = System.Drawing.Color.Transparent
        Me.lblFax.Location = New System.Drawing.Point(43, 87)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(121, 17)
        Me.lblFax.TabIndex = 40
        Me.lblFax.Text = "Fax"
        '
        'txtHomePage
        '
        Me.txtHomePage.Location = New System.Drawing.Point(171, 107)
        Me.txtHomePage.Name = "txtHomePage"
        Me.txtHomePage.Size = New System.Drawing.Size(225, 21)
        Me.txtHomePage.TabIndex = 23
        '
        'lblHomePage
        '
        Me.lblHomePage.BackColor = System.Drawing.Color.Transparent
        Me.lblHomePage.Location = New System.Drawing.Point(43, 109)
        Me.lblHomePage.Name = "lblHomePage"
        Me.lblHomePage.Size = New System.Drawing.Size(121, 17)
        Me.lblHomePage.TabIndex = 41
        Me.lblHomePage.Text = "Home Page"
        '
        'mskPhone
        '
        Me.mskPhone.Location = New System.Drawing.Point(171, 128)
        Me.mskPhone.Name = "mskPhone"
        Me.mskPhone.Size = New System.Drawing.Size(225, 21)
        Me.mskPhone.TabIndex = 26
        '
        'lblPhone
        '
        Me.lblPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblPhone.Location = New System.Drawing.Point(43, 131)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(121, 17)
        Me.lblPhone.TabIndex = 42
        Me.lblPhone.Text = "Phone"
        '
        'mskPostalCode
        '
        Me.mskPostalCode.Location = New System.Drawing.Point(138, 81)
        Me.mskPostalCode.Name = "mskPostalCode"
        Me.mskPostalCode.Size = New System.Drawing.Size(225, 21)
        Me.mskPostalCode.TabIndex = 9
        '
        'lblPostalCode
        '
        Me.lblPostalCode.BackColor = System.Drawing.Color.Transparent
        Me.lblPostalCode.Location = New System.Drawing.Point(10, 83)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(121, 17)
        Me.lblPostalCode.TabIndex = 8
        Me.lblPostalCode.Text = "Postal Code"
        '
        'txtRegion
        '
        Me.txtRegion.Location = New System.Drawing.Point(138, 103)
        Me.txtRegion.Name = "txtRegion"
        Me.txtRegion.Size = New System.Drawing.Size(225, 21)
        Me.txtRegion.TabIndex = 11
        '
        'lblRegion
        '
        Me.lblRegion.BackColor = System.Drawing.Color.Transparent
        Me.lblRegion.Location = New System.Drawing.Point(10, 105)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(121, 17)
        Me.lblRegion.TabIndex = 10
        Me.lblRegion.Text = "Region"
        '
        'txtSupplierID
        '
        Me.txtSupplierID.Location = New System.Drawing.Point(35, 4)
        Me.txtSupplierID.Name = "txtSupplierID"
        Me.txtSupplierID.Size = New System.Drawing.Size(82, 21)
        Me.txtSupplierID.TabIndex = 25
        '
        'lblSupplierID
        '
        Me.lblSupplierID.BackColor = System.Drawing.Color.Transparent
        Me.lblSupplierID.Location = New System.Drawing.Point(11, 7)
        Me.lblSupplierID.Name = "lblSupplierID"
        Me.lblSupplierID.Size = New System.Drawing.Size(19, 17)
        Me.lblSupplierID.TabIndex = 45
        Me.lblSupplierID.Text = "#"
        '
        'Address__frame
        '
        Me.Address__frame.BackColor = System.Drawing.Color.Transparent
        Me.Address__frame.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtAddress, Me.lblAddress, Me.txtCity, Me.lblCity, Me.txtCountry, Me.lblCountry, Me.mskPostalCode, Me.lblPostalCode, Me.txtRegion, Me.lblRegion})
        Me.Address__frame.Location = New System.Drawing.Point(28, 155)
        Me.Address__frame.Name = "Address__frame"
        Me.Address__frame.Size = New System.Drawing.Size(381, 131)
        Me.Address__frame.TabIndex = 0
        Me.Address__frame.TabStop = False
        Me.Address__frame.Text = "Address"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtCompanyName, Me.lblCompanyName, Me.txtContactName, Me.lblContactName, Me.txtContactTitle, Me.lblContactTitle, Me.mskFax, Me.lblFax, Me.txtHomePage, Me.lblHomePage, Me.mskPhone, Me.lblPhone, Me.txtSupplierID, Me.lblSupplierID, Me.Address__frame})
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(392, 264)
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.TabStop = False
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'frmSupplierBase__
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ClientSize = New System.Drawing.Size(560, 421)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlMain})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Supplier"
        Me.Text = "2106"
        Me.ResumeLayout(False)

    End Sub
End Class
