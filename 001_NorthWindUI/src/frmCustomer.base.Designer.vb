Partial Public Class frmCustomerBase__
    Inherits VelreLor.Windows.Forms.CXMdiChildForm

    Protected Friend WithEvents txtAddress As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblAddress As System.Windows.Forms.Label
    Protected Friend WithEvents txtCity As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblCity As System.Windows.Forms.Label
    Protected Friend WithEvents txtCompanyName As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Protected Friend WithEvents txtContactName As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblContactName As System.Windows.Forms.Label
    Protected Friend WithEvents txtContactTitle As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblContactTitle As System.Windows.Forms.Label
    Protected Friend WithEvents txtCountry As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblCountry As System.Windows.Forms.Label
    Protected Friend WithEvents txtCustomerID As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblCustomerID As System.Windows.Forms.Label
    Protected Friend WithEvents txtFax As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblFax As System.Windows.Forms.Label
    Protected Friend WithEvents txtPhone As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblPhone As System.Windows.Forms.Label
    Protected Friend WithEvents txtPostalCode As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Protected Friend WithEvents txtRegion As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblRegion As System.Windows.Forms.Label
    Protected Friend WithEvents txtPhone2 As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblPhone2 As System.Windows.Forms.Label
    Protected Friend WithEvents txtFax2 As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblFax2 As System.Windows.Forms.Label
    Protected Friend WithEvents txtCellPhone As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblCellPhone As System.Windows.Forms.Label
    Protected Friend WithEvents txtCellPhone2 As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblCellPhone2 As System.Windows.Forms.Label
    Protected Friend WithEvents Address__frame As System.Windows.Forms.GroupBox
    Protected Friend WithEvents tpGeneral__ As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpContact__ As System.Windows.Forms.TabPage
    Protected Friend WithEvents tabMain As System.Windows.Forms.TabControl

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtAddress = New DevExpress.XtraEditors.TextEdit
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtCity = New DevExpress.XtraEditors.TextEdit
        Me.lblCity = New System.Windows.Forms.Label
        Me.txtCompanyName = New DevExpress.XtraEditors.TextEdit
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.txtContactName = New DevExpress.XtraEditors.TextEdit
        Me.lblContactName = New System.Windows.Forms.Label
        Me.txtContactTitle = New DevExpress.XtraEditors.TextEdit
        Me.lblContactTitle = New System.Windows.Forms.Label
        Me.txtCountry = New DevExpress.XtraEditors.TextEdit
        Me.lblCountry = New System.Windows.Forms.Label
        Me.txtCustomerID = New DevExpress.XtraEditors.TextEdit
        Me.lblCustomerID = New System.Windows.Forms.Label
        Me.txtFax = New DevExpress.XtraEditors.TextEdit
        Me.lblFax = New System.Windows.Forms.Label
        Me.txtPhone = New DevExpress.XtraEditors.TextEdit
        Me.lblPhone = New System.Windows.Forms.Label
        Me.txtPostalCode = New DevExpress.XtraEditors.TextEdit
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.txtRegion = New DevExpress.XtraEditors.TextEdit
        Me.lblRegion = New System.Windows.Forms.Label
        Me.txtPhone2 = New DevExpress.XtraEditors.TextEdit
        Me.lblPhone2 = New System.Windows.Forms.Label
        Me.txtFax2 = New DevExpress.XtraEditors.TextEdit
        Me.lblFax2 = New System.Windows.Forms.Label
        Me.txtCellPhone = New DevExpress.XtraEditors.TextEdit
        Me.lblCellPhone = New System.Windows.Forms.Label
        Me.txtCellPhone2 = New DevExpress.XtraEditors.TextEdit
        Me.lblCellPhone2 = New System.Windows.Forms.Label
        Me.Address__frame = New System.Windows.Forms.GroupBox
        Me.tpGeneral__ = New System.Windows.Forms.TabPage
        Me.tpContact__ = New System.Windows.Forms.TabPage
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.SuspendLayout()
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(138, 103)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(225, 102)
        Me.txtAddress.TabIndex = 5
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Location = New System.Drawing.Point(10, 106)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(121, 17)
        Me.lblAddress.TabIndex = 42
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
        Me.txtCompanyName.Location = New System.Drawing.Point(138, 10)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(225, 21)
        Me.txtCompanyName.TabIndex = 2
        '
        'lblCompanyName
        '
        Me.lblCompanyName.BackColor = System.Drawing.Color.Transparent
        Me.lblCompanyName.Location = New System.Drawing.Point(10, 12)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(121, 17)
        Me.lblCompanyName.TabIndex = 1
        Me.lblCompanyName.Text = "Company Name"
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(147, 15)
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(225, 21)
        Me.txtContactName.TabIndex = 20
        '
        'lblContactName
        '
        Me.lblContactName.BackColor = System.Drawing.Color.Transparent
        Me.lblContactName.Location = New System.Drawing.Point(19, 18)
        Me.lblContactName.Name = "lblContactName"
        Me.lblContactName.Size = New System.Drawing.Size(121, 17)
        Me.lblContactName.TabIndex = 47
        Me.lblContactName.Text = "Contact Name"
        '
        'txtContactTitle
        '
        Me.txtContactTitle.Location = New System.Drawing.Point(147, 37)
        Me.txtContactTitle.Name = "txtContactTitle"
        Me.txtContactTitle.Size = New System.Drawing.Size(225, 21)
        Me.txtContactTitle.TabIndex = 26
        '
        'lblContactTitle
        '
        Me.lblContactTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblContactTitle.Location = New System.Drawing.Point(19, 41)
        Me.lblContactTitle.Name = "lblContactTitle"
        Me.lblContactTitle.Size = New System.Drawing.Size(121, 17)
        Me.lblContactTitle.TabIndex = 46
        Me.lblContactTitle.Text = "Contact Title"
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
        'txtCustomerID
        '
        Me.txtCustomerID.Location = New System.Drawing.Point(138, 32)
        Me.txtCustomerID.Name = "txtCustomerID"
        Me.txtCustomerID.Size = New System.Drawing.Size(225, 21)
        Me.txtCustomerID.TabIndex = 4
        '
        'lblCustomerID
        '
        Me.lblCustomerID.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerID.Location = New System.Drawing.Point(10, 34)
        Me.lblCustomerID.Name = "lblCustomerID"
        Me.lblCustomerID.Size = New System.Drawing.Size(121, 17)
        Me.lblCustomerID.TabIndex = 3
        Me.lblCustomerID.Text = "Customer ID"
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(147, 61)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(225, 21)
        Me.txtFax.TabIndex = 16
        '
        'lblFax
        '
        Me.lblFax.BackColor = System.Drawing.Color.Transparent
        Me.lblFax.Location = New System.Drawing.Point(19, 62)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(109, 21)
        Me.lblFax.TabIndex = 50
        Me.lblFax.Text = "Fax"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(147, 107)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(225, 21)
        Me.txtPhone.TabIndex = 41
        '
        'lblPhone
        '
        Me.lblPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblPhone.Location = New System.Drawing.Point(19, 109)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(109, 19)
        Me.lblPhone.TabIndex = 51
        Me.lblPhone.Text = "Phone"
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(138, 81)
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(225, 21)
        Me.txtPostalCode.TabIndex = 9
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
        Me.txtRegion.Location = New System.Drawing.Point(138, 55)
        Me.txtRegion.Name = "txtRegion"
        Me.txtRegion.Size = New System.Drawing.Size(225, 21)
        Me.txtRegion.TabIndex = 32
        '
        'lblRegion
        '
        Me.lblRegion.BackColor = System.Drawing.Color.Transparent
        Me.lblRegion.Location = New System.Drawing.Point(10, 57)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(121, 17)
        Me.lblRegion.TabIndex = 54
        Me.lblRegion.Text = "Region"
        '
        'txtPhone2
        '
        Me.txtPhone2.Location = New System.Drawing.Point(146, 129)
        Me.txtPhone2.Name = "txtPhone2"
        Me.txtPhone2.Size = New System.Drawing.Size(225, 21)
        Me.txtPhone2.TabIndex = 35
        '
        'lblPhone2
        '
        Me.lblPhone2.BackColor = System.Drawing.Color.Transparent
        Me.lblPhone2.Location = New System.Drawing.Point(19, 133)
        Me.lblPhone2.Name = "lblPhone2"
        Me.lblPhone2.Size = New System.Drawing.Size(109, 19)
        Me.lblPhone2.TabIndex = 54
        Me.lblPhone2.Text = "Phone 2"
        '
        'txtFax2
        '
        Me.txtFax2.Location = New System.Drawing.Point(147, 84)
        Me.txtFax2.Name = "txtFax2"
        Me.txtFax2.Size = New System.Drawing.Size(225, 21)
        Me.txtFax2.TabIndex = 13
        '
        'lblFax2
        '
        Me.lblFax2.BackColor = System.Drawing.Color.Transparent
        Me.lblFax2.Location = New System.Drawing.Point(19, 87)
        Me.lblFax2.Name = "lblFax2"
        Me.lblFax2.Size = New System.Drawing.Size(103, 19)
        Me.lblFax2.TabIndex = 55
        Me.lblFax2.Text = "Fax 2"
        '
        'txtCellPhone
        '
        Me.txtCellPhone.Location = New System.Drawing.Point(147, 176)
        Me.txtCellPhone.Name = "txtCellPhone"
        Me.txtCellPhone.Size = New System.Drawing.Size(225, 21)
        Me.txtCellPhone.TabIndex = 21
        '
        'lblCellPhone
        '
        Me.lblCellPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblCellPhone.Location = New System.Drawing.Point(19, 180)
        Me.lblCellPhone.Name = "lblCellPhone"
        Me.lblCellPhone.Size = New System.Drawing.Size(91, 19)
        Me.lblCellPhone.TabIndex = 56
        Me.lblCellPhone.Text = "Cell Phone"
        '
        'txtCellPhone2
        '
        Me.txtCellPhone2.Location = New System.Drawing.Point(147, 153)
        Me.txtCellPhone2.Name = "txtCellPhone2"
        Me.txtCellPhone2.Size = New System.Drawing.Size(225, 21)
        Me.txtCellPhone2.TabIndex = 22
        '
        'lblCellPhone2
        '
        Me.lblCellPhone2.BackColor = System.Drawing.Color.Transparent
        Me.lblCellPhone2.Location = New System.Drawing.Point(19, 157)
        Me.lblCellPhone2.Name = "lblCellPhone2"
        Me.lblCellPhone2.Size = New System.Drawing.Size(94, 19)
        Me.lblCellPhone2.TabIndex = 57
        Me.lblCellPhone2.Text = "Cell Phone 2"
        '
        'Address__frame
        '
        Me.Address__frame.BackColor = System.Drawing.Color.Transparent
        Me.Address__frame.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtAddress, Me.lblAddress, Me.txtCity, Me.lblCity, Me.txtCountry, Me.lblCountry, Me.txtPostalCode, Me.lblPostalCode})
        Me.Address__frame.Location = New System.Drawing.Point(9, 83)
        Me.Address__frame.Name = "Address__frame"
        Me.Address__frame.Size = New System.Drawing.Size(381, 220)
        Me.Address__frame.TabIndex = 0
        Me.Address__frame.TabStop = False
        Me.Address__frame.Text = "Address"
        '
        'tpGeneral__
        '
        Me.tpGeneral__.Controls.AddRange(New System.Windows.Forms.Control() {Me.Address__frame, Me.txtCompanyName, Me.lblCompanyName, Me.txtCustomerID, Me.lblCustomerID, Me.txtRegion, Me.lblRegion})
        Me.tpGeneral__.Location = New System.Drawing.Point(0, 0)
        Me.tpGeneral__.Name = "tpGeneral__"
        Me.tpGeneral__.Size = New System.Drawing.Size(392, 264)
        Me.tpGeneral__.TabIndex = 0
        Me.tpGeneral__.Text = "General"
        Me.tpGeneral__.AutoScroll = True
        '
        'tpContact__
        '
        Me.tpContact__.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtContactName, Me.lblContactName, Me.txtContactTitle, Me.lblContactTitle, Me.txtFax, Me.lblFax, Me.txtPhone, Me.lblPhone, Me.txtPhone2, Me.lblPhone2, Me.txtFax2, Me.lblFax2, Me.txtCellPhone, Me.lblCellPhone, Me.txtCellPhone2, Me.lblCellPhone2})
        Me.tpContact__.Location = New System.Drawing.Point(0, 0)
        Me.tpContact__.Name = "tpContact__"
        Me.tpContact__.Size = New System.Drawing.Size(392, 264)
        Me.tpContact__.TabIndex = 0
        Me.tpContact__.Text = "Contact"
        Me.tpContact__.AutoScroll = True
        '
        'tabMain
        '
        Me.tabMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.tpGeneral__, Me.tpContact__})
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Size = New System.Drawing.Size(392, 264)
        Me.tabMain.TabIndex = 0
        Me.tabMain.Alignment = System.Windows.Forms.TabAlignment.Top
        '
        'frmCustomer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ClientSize = New System.Drawing.Size(560, 421)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabMain})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Customer"
        Me.Text = "2120"
        Me.ResumeLayout(False)

    End Sub
End Class
