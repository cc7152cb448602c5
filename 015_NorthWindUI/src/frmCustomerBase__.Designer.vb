Option Strict On
Option Explicit On

Partial Class frmCustomerBase__
    Inherits VelreLor.Windows.Forms.CXMdiChildForm

    Private components As System.ComponentModel.IContainer

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    ' Se puede modificar usando el Diseñador de Windows Forms. 
    ' No lo modifique con el editor de código.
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
    Protected Friend WithEvents txtCustomerID As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblCustomerID As System.Windows.Forms.Label
    Protected Friend WithEvents jmeFax As Janus.Windows.GridEX.EditControls.MaskEdit
    Protected Friend WithEvents lblFax As System.Windows.Forms.Label
    Protected Friend WithEvents jmePhone As Janus.Windows.GridEX.EditControls.MaskEdit
    Protected Friend WithEvents lblPhone As System.Windows.Forms.Label
    Protected Friend WithEvents jmePostalCode As Janus.Windows.GridEX.EditControls.MaskEdit
    Protected Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Protected Friend WithEvents txtRegion As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblRegion As System.Windows.Forms.Label
    Protected Friend WithEvents jmePhone2 As Janus.Windows.GridEX.EditControls.MaskEdit
    Protected Friend WithEvents lblPhone2 As System.Windows.Forms.Label
    Protected Friend WithEvents jmeFax2 As Janus.Windows.GridEX.EditControls.MaskEdit
    Protected Friend WithEvents lblFax2 As System.Windows.Forms.Label
    Protected Friend WithEvents jmeCellPhone As Janus.Windows.GridEX.EditControls.MaskEdit
    Protected Friend WithEvents lblCellPhone As System.Windows.Forms.Label
    Protected Friend WithEvents jmeCellPhone2 As Janus.Windows.GridEX.EditControls.MaskEdit
    Protected Friend WithEvents lblCellPhone2 As System.Windows.Forms.Label
    Protected Friend WithEvents Address__frame As System.Windows.Forms.GroupBox
    Protected Friend WithEvents General__ As Janus.Windows.UI.Tab.UITabPage
    Protected Friend WithEvents Contact__ As Janus.Windows.UI.Tab.UITabPage
    Protected Friend WithEvents tabMain As Janus.Windows.UI.Tab.UITab
    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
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
        Me.txtCustomerID = New System.Windows.Forms.TextBox
        Me.lblCustomerID = New System.Windows.Forms.Label
        Me.jmeFax = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.lblFax = New System.Windows.Forms.Label
        Me.jmePhone = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.lblPhone = New System.Windows.Forms.Label
        Me.jmePostalCode = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.txtRegion = New System.Windows.Forms.TextBox
        Me.lblRegion = New System.Windows.Forms.Label
        Me.jmePhone2 = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.lblPhone2 = New System.Windows.Forms.Label
        Me.jmeFax2 = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.lblFax2 = New System.Windows.Forms.Label
        Me.jmeCellPhone = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.lblCellPhone = New System.Windows.Forms.Label
        Me.jmeCellPhone2 = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.lblCellPhone2 = New System.Windows.Forms.Label
        Me.Address__frame = New System.Windows.Forms.GroupBox
        Me.General__ = New Janus.Windows.UI.Tab.UITabPage
        Me.Contact__ = New Janus.Windows.UI.Tab.UITabPage
        Me.tabMain = New Janus.Windows.UI.Tab.UITab
        Me.SuspendLayout()
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(138, 103)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(225, 102)
        Me.txtAddress.TabIndex = 14
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Location = New System.Drawing.Point(10, 106)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(121, 17)
        Me.lblAddress.TabIndex = 15
        Me.lblAddress.Text = "Address"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(138, 38)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(225, 21)
        Me.txtCity.TabIndex = 8
        '
        'lblCity
        '
        Me.lblCity.BackColor = System.Drawing.Color.Transparent
        Me.lblCity.Location = New System.Drawing.Point(10, 40)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(121, 17)
        Me.lblCity.TabIndex = 9
        Me.lblCity.Text = "City"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(138, 10)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(225, 21)
        Me.txtCompanyName.TabIndex = 1
        '
        'lblCompanyName
        '
        Me.lblCompanyName.BackColor = System.Drawing.Color.Transparent
        Me.lblCompanyName.Location = New System.Drawing.Point(10, 12)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(121, 17)
        Me.lblCompanyName.TabIndex = 2
        Me.lblCompanyName.Text = "Company Name"
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(147, 15)
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(225, 21)
        Me.txtContactName.TabIndex = 16
        '
        'lblContactName
        '
        Me.lblContactName.BackColor = System.Drawing.Color.Transparent
        Me.lblContactName.Location = New System.Drawing.Point(19, 18)
        Me.lblContactName.Name = "lblContactName"
        Me.lblContactName.Size = New System.Drawing.Size(121, 17)
        Me.lblContactName.TabIndex = 17
        Me.lblContactName.Text = "Contact Name"
        '
        'txtContactTitle
        '
        Me.txtContactTitle.Location = New System.Drawing.Point(147, 37)
        Me.txtContactTitle.Name = "txtContactTitle"
        Me.txtContactTitle.Size = New System.Drawing.Size(225, 21)
        Me.txtContactTitle.TabIndex = 18
        '
        'lblContactTitle
        '
        Me.lblContactTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblContactTitle.Location = New System.Drawing.Point(19, 41)
        Me.lblContactTitle.Name = "lblContactTitle"
        Me.lblContactTitle.Size = New System.Drawing.Size(121, 17)
        Me.lblContactTitle.TabIndex = 19
        Me.lblContactTitle.Text = "Contact Title"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(138, 59)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(225, 21)
        Me.txtCountry.TabIndex = 10
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Location = New System.Drawing.Point(10, 62)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(121, 17)
        Me.lblCountry.TabIndex = 11
        Me.lblCountry.Text = "Country"
        '
        'txtCustomerID
        '
        Me.txtCustomerID.Location = New System.Drawing.Point(138, 32)
        Me.txtCustomerID.Name = "txtCustomerID"
        Me.txtCustomerID.Size = New System.Drawing.Size(225, 21)
        Me.txtCustomerID.TabIndex = 3
        '
        'lblCustomerID
        '
        Me.lblCustomerID.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerID.Location = New System.Drawing.Point(10, 34)
        Me.lblCustomerID.Name = "lblCustomerID"
        Me.lblCustomerID.Size = New System.Drawing.Size(121, 17)
        Me.lblCustomerID.TabIndex = 4
        Me.lblCustomerID.Text = "Customer ID"
        '
        'jmeFax
        '
        Me.jmeFax.Location = New System.Drawing.Point(147, 61)
        Me.jmeFax.Name = "jmeFax"
        Me.jmeFax.Size = New System.Drawing.Size(225, 21)
        Me.jmeFax.TabIndex = 20
        '
        'lblFax
        '
        Me.lblFax.BackColor = System.Drawing.Color.Transparent
        Me.lblFax.Location = New System.Drawing.Point(19, 62)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(109, 21)
        Me.lblFax.TabIndex = 21
        Me.lblFax.Text = "Fax"
        '
        'jmePhone
        '
        Me.jmePhone.Location = New System.Drawing.Point(147, 107)
        Me.jmePhone.Name = "jmePhone"
        Me.jmePhone.Size = New System.Drawing.Size(225, 21)
        Me.jmePhone.TabIndex = 24
        '
        'lblPhone
        '
        Me.lblPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblPhone.Location = New System.Drawing.Point(19, 109)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(109, 19)
        Me.lblPhone.TabIndex = 25
        Me.lblPhone.Text = "Phone"
        '
        'jmePostalCode
        '
        Me.jmePostalCode.Location = New System.Drawing.Point(138, 81)
        Me.jmePostalCode.Name = "jmePostalCode"
        Me.jmePostalCode.Size = New System.Drawing.Size(225, 21)
        Me.jmePostalCode.TabIndex = 12
        '
        'lblPostalCode
        '
        Me.lblPostalCode.BackColor = System.Drawing.Color.Transparent
        Me.lblPostalCode.Location = New System.Drawing.Point(10, 83)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(121, 17)
        Me.lblPostalCode.TabIndex = 13
        Me.lblPostalCode.Text = "Postal Code"
        '
        'txtRegion
        '
        Me.txtRegion.Location = New System.Drawing.Point(138, 55)
        Me.txtRegion.Name = "txtRegion"
        Me.txtRegion.Size = New System.Drawing.Size(225, 21)
        Me.txtRegion.TabIndex = 5
        '
        'lblRegion
        '
        Me.lblRegion.BackColor = System.Drawing.Color.Transparent
        Me.lblRegion.Location = New System.Drawing.Point(10, 57)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(121, 17)
        Me.lblRegion.TabIndex = 6
        Me.lblRegion.Text = "Region"
        '
        'jmePhone2
        '
        Me.jmePhone2.Location = New System.Drawing.Point(146, 129)
        Me.jmePhone2.Name = "jmePhone2"
        Me.jmePhone2.Size = New System.Drawing.Size(225, 21)
        Me.jmePhone2.TabIndex = 26
        '
        'lblPhone2
        '
        Me.lblPhone2.BackColor = System.Drawing.Color.Transparent
        Me.lblPhone2.Location = New System.Drawing.Point(19, 133)
        Me.lblPhone2.Name = "lblPhone2"
        Me.lblPhone2.Size = New System.Drawing.Size(109, 19)
        Me.lblPhone2.TabIndex = 27
        Me.lblPhone2.Text = "Phone 2"
        '
        'jmeFax2
        '
        Me.jmeFax2.Location = New System.Drawing.Point(147, 84)
        Me.jmeFax2.Name = "jmeFax2"
        Me.jmeFax2.Size = New System.Drawing.Size(225, 21)
        Me.jmeFax2.TabIndex = 22
        '
        'lblFax2
        '
        Me.lblFax2.BackColor = System.Drawing.Color.Transparent
        Me.lblFax2.Location = New System.Drawing.Point(19, 87)
        Me.lblFax2.Name = "lblFax2"
        Me.lblFax2.Size = New System.Drawing.Size(103, 19)
        Me.lblFax2.TabIndex = 23
        Me.lblFax2.Text = "Fax 2"
        '
        'jmeCellPhone
        '
        Me.jmeCellPhone.Location = New System.Drawing.Point(147, 176)
        Me.jmeCellPhone.Name = "jmeCellPhone"
        Me.jmeCellPhone.Size = New System.Drawing.Size(225, 21)
        Me.jmeCellPhone.TabIndex = 30
        '
        'lblCellPhone
        '
        Me.lblCellPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblCellPhone.Location = New System.Drawing.Point(19, 180)
        Me.lblCellPhone.Name = "lblCellPhone"
        Me.lblCellPhone.Size = New System.Drawing.Size(91, 19)
        Me.lblCellPhone.TabIndex = 31
        Me.lblCellPhone.Text = "Cell Phone"
        '
        'jmeCellPhone2
        '
        Me.jmeCellPhone2.Location = New System.Drawing.Point(147, 153)
        Me.jmeCellPhone2.Name = "jmeCellPhone2"
        Me.jmeCellPhone2.Size = New System.Drawing.Size(225, 21)
        Me.jmeCellPhone2.TabIndex = 28
        '
        'lblCellPhone2
        '
        Me.lblCellPhone2.BackColor = System.Drawing.Color.Transparent
        Me.lblCellPhone2.Location = New System.Drawing.Point(19, 157)
        Me.lblCellPhone2.Name = "lblCellPhone2"
        Me.lblCellPhone2.Size = New System.Drawing.Size(94, 19)
        Me.lblCellPhone2.TabIndex = 29
        Me.lblCellPhone2.Text = "Cell Phone 2"
        '
        'Address__frame
        '
        Me.Address__frame.BackColor = System.Drawing.Color.Transparent
        Me.Address__frame.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtAddress, Me.lblAddress, Me.txtCity, Me.lblCity, Me.txtCountry, Me.lblCountry, Me.jmePostalCode, Me.lblPostalCode})
        Me.Address__frame.Location = New System.Drawing.Point(9, 83)
        Me.Address__frame.Name = "Address__frame"
        Me.Address__frame.Size = New System.Drawing.Size(381, 220)
        Me.Address__frame.TabIndex = 7
        Me.Address__frame.TabStop = False
        Me.Address__frame.Text = "Address"
        '
        'General__
        '
        Me.General__.Controls.AddRange(New System.Windows.Forms.Control() {Me.Address__frame, Me.txtCompanyName, Me.lblCompanyName, Me.txtCustomerID, Me.lblCustomerID, Me.txtRegion, Me.lblRegion})
        Me.General__.Location = New System.Drawing.Point(0, 0)
        Me.General__.Name = "General__"
        Me.General__.Size = New System.Drawing.Size(392, 264)
        Me.General__.TabIndex = 0
        Me.General__.Text = "General"
        Me.General__.AutoScroll = True
        '
        'Contact__
        '
        Me.Contact__.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtContactName, Me.lblContactName, Me.txtContactTitle, Me.lblContactTitle, Me.jmeFax, Me.lblFax, Me.jmePhone, Me.lblPhone, Me.jmePhone2, Me.lblPhone2, Me.jmeFax2, Me.lblFax2, Me.jmeCellPhone, Me.lblCellPhone, Me.jmeCellPhone2, Me.lblCellPhone2})
        Me.Contact__.Location = New System.Drawing.Point(0, 0)
        Me.Contact__.Name = "Contact__"
        Me.Contact__.Size = New System.Drawing.Size(392, 264)
        Me.Contact__.TabIndex = 0
        Me.Contact__.Text = "Contact"
        Me.Contact__.AutoScroll = True
        '
        'tabMain
        '
        Me.tabMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.General__, Me.Contact__})
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Size = New System.Drawing.Size(392, 264)
        Me.tabMain.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.General__, Me.Contact__})
        Me.tabMain.TabIndex = 0
        Me.tabMain.VisualStyle = Janus.Windows.UI.Tab.TabVisualStyle.Office2003
        Me.tabMain.ItemSize = New System.Drawing.Size(22, 22)
        Me.tabMain.TabStripAlignment = Janus.Windows.UI.Tab.TabStripAlignment.Top
        '
        'frmCustomerBase
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.WindowState = FormWindowState.Maximized 'toma los atributos minimizar,maximizar
        Me.ClientSize = New System.Drawing.Size(560, 421)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabMain})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Customer"
        Me.Text = "2120"
        Me.ResumeLayout(False)

    End Sub

End Class
