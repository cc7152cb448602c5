Partial Public Class frmOrderBase__
#Region "Windows Form Designer code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Friend WithEvents splMain As System.Windows.Forms.Splitter
    Protected Friend WithEvents cboEmployeeID As System.Windows.Forms.ComboBox
    Protected Friend WithEvents lblEmployeeID As System.Windows.Forms.Label
    Protected Friend WithEvents dtpOrderDate As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents lblOrderDate As System.Windows.Forms.Label
    Protected Friend WithEvents dtpRequiredDate As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents lblRequiredDate As System.Windows.Forms.Label
    Protected Friend WithEvents txtShipCity As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtShipName As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblShipName As System.Windows.Forms.Label
    Protected Friend WithEvents cboShipVia As System.Windows.Forms.ComboBox
    Protected Friend WithEvents lblShipVia As System.Windows.Forms.Label
    Protected Friend WithEvents txtShipRegion As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblShipRegion As System.Windows.Forms.Label
    Protected Friend WithEvents txtOrderID As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblOrderID As System.Windows.Forms.Label
    Protected Friend WithEvents cpfCustomerID As VelreLor.Windows.Controls.CXPromptForm
    Protected Friend WithEvents lblCustomerID As System.Windows.Forms.Label
    Protected Friend WithEvents dtpShippedDate As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents lblShippedDate As System.Windows.Forms.Label
    Protected Friend WithEvents txtFreight As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblFreight As System.Windows.Forms.Label
    Protected Friend WithEvents txtShipPostalCode As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtShipCountry As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtShipAddress As System.Windows.Forms.TextBox
    Protected Friend WithEvents dtpOrderTime As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents lblOrderTime As System.Windows.Forms.Label
    Protected Friend WithEvents txtGrossTotal As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblGrossTotal As System.Windows.Forms.Label
    Protected Friend WithEvents txtDiscountTotal As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblDiscountTotal As System.Windows.Forms.Label
    Protected Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblTotal As System.Windows.Forms.Label
    Protected Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Protected Friend WithEvents lblLastName As System.Windows.Forms.Label
    Protected Friend WithEvents txtShipperName As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblShipperName As System.Windows.Forms.Label
    Protected Friend WithEvents Shipping_Details__frame As System.Windows.Forms.GroupBox
    Protected Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Protected Friend WithEvents tp__OrderDetail As System.Windows.Forms.TabPage
    Protected Friend WithEvents gd__OrderDetail As DataGrid
    Protected Friend WithEvents tabGrid As System.Windows.Forms.TabControl
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.splMain = New System.Windows.Forms.Splitter
        Me.cboEmployeeID = New System.Windows.Forms.ComboBox
        Me.lblEmployeeID = New System.Windows.Forms.Label
        Me.dtpOrderDate = New System.Windows.Forms.DateTimePicker
        Me.lblOrderDate = New System.Windows.Forms.Label
        Me.dtpRequiredDate = New System.Windows.Forms.DateTimePicker
        Me.lblRequiredDate = New System.Windows.Forms.Label
        Me.txtShipCity = New System.Windows.Forms.TextBox
        Me.txtShipName = New System.Windows.Forms.TextBox
        Me.lblShipName = New System.Windows.Forms.Label
        Me.cboShipVia = New System.Windows.Forms.ComboBox
        Me.lblShipVia = New System.Windows.Forms.Label
        Me.txtShipRegion = New System.Windows.Forms.TextBox
        Me.lblShipRegion = New System.Windows.Forms.Label
        Me.txtOrderID = New System.Windows.Forms.TextBox
        Me.lblOrderID = New System.Windows.Forms.Label
        Me.cpfCustomerID = New VelreLor.Windows.Controls.CXPromptForm
        Me.lblCustomerID = New System.Windows.Forms.Label
        Me.dtpShippedDate = New System.Windows.Forms.DateTimePicker
        Me.lblShippedDate = New System.Windows.Forms.Label
        Me.txtFreight = New System.Windows.Forms.TextBox
        Me.lblFreight = New System.Windows.Forms.Label
        Me.txtShipPostalCode = New System.Windows.Forms.TextBox
        Me.txtShipCountry = New System.Windows.Forms.TextBox
        Me.txtShipAddress = New System.Windows.Forms.TextBox
        Me.dtpOrderTime = New System.Windows.Forms.DateTimePicker
        Me.lblOrderTime = New System.Windows.Forms.Label
        Me.txtGrossTotal = New System.Windows.Forms.TextBox
        Me.lblGrossTotal = New System.Windows.Forms.Label
        Me.txtDiscountTotal = New System.Windows.Forms.TextBox
        Me.lblDiscountTotal = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.lblTotal = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.lblLastName = New System.Windows.Forms.Label
        Me.txtShipperName = New System.Windows.Forms.TextBox
        Me.lblShipperName = New System.Windows.Forms.Label
        Me.Shipping_Details__frame = New System.Windows.Forms.GroupBox
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.gd__OrderDetail = New DataGrid
        Me.tp__OrderDetail = New System.Windows.Forms.TabPage
        Me.tabGrid = New System.Windows.Forms.TabControl
        CType(Me.gd__OrderDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splMain
        '
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Left
        Me.splMain.Location = New System.Drawing.Point(0, 264)
        Me.splMain.Name = "splMain"
        Me.splMain.Size = New System.Drawing.Size(480, 8)
        Me.splMain.TabStop = False
        '
        'cboEmployeeID
        '
        Me.cboEmployeeID.Location = New System.Drawing.Point(349, 7)
        Me.cboEmployeeID.Name = "cboEmployeeID"
        Me.cboEmployeeID.Size = New System.Drawing.Size(177, 21)
        Me.cboEmployeeID.TabIndex = 6
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.BackColor = System.Drawing.Color.Transparent
        Me.lblEmployeeID.Location = New System.Drawing.Point(192, 10)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(146, 17)
        Me.lblEmployeeID.TabIndex = 8
        Me.lblEmployeeID.Text = "Employee"
        '
        'dtpOrderDate
        '
        Me.dtpOrderDate.Location = New System.Drawing.Point(171, 81)
        Me.dtpOrderDate.Name = "dtpOrderDate"
        Me.dtpOrderDate.Size = New System.Drawing.Size(166, 21)
        Me.dtpOrderDate.ShowCheckBox = True
        Me.dtpOrderDate.TabIndex = 10
        Me.dtpOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lblOrderDate
        '
        Me.lblOrderDate.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderDate.Location = New System.Drawing.Point(13, 84)
        Me.lblOrderDate.Name = "lblOrderDate"
        Me.lblOrderDate.Size = New System.Drawing.Size(150, 17)
        Me.lblOrderDate.TabIndex = 12
        Me.lblOrderDate.Text = "Order Date"
        '
        'dtpRequiredDate
        '
        Me.dtpRequiredDate.Location = New System.Drawing.Point(171, 60)
        Me.dtpRequiredDate.Name = "dtpRequiredDate"
        Me.dtpRequiredDate.Size = New System.Drawing.Size(166, 21)
        Me.dtpRequiredDate.ShowCheckBox = True
        Me.dtpRequiredDate.TabIndex = 13
        Me.dtpRequiredDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lblRequiredDate
        '
        Me.lblRequiredDate.BackColor = System.Drawing.Color.Transparent
        Me.lblRequiredDate.Location = New System.Drawing.Point(13, 64)
        Me.lblRequiredDate.Name = "lblRequiredDate"
        Me.lblRequiredDate.Size = New System.Drawing.Size(150, 17)
        Me.lblRequiredDate.TabIndex = 16
        Me.lblRequiredDate.Text = "Required Date"
        '
        'txtShipCity
        '
        Me.txtShipCity.Location = New System.Drawing.Point(83, 116)
        Me.txtShipCity.Name = "txtShipCity"
        Me.txtShipCity.Size = New System.Drawing.Size(156, 21)
        Me.txtShipCity.TabIndex = 3
        '
        'txtShipName
        '
        Me.txtShipName.Location = New System.Drawing.Point(160, 45)
        Me.txtShipName.Name = "txtShipName"
        Me.txtShipName.Size = New System.Drawing.Size(166, 21)
        Me.txtShipName.TabIndex = 9
        '
        'lblShipName
        '
        Me.lblShipName.BackColor = System.Drawing.Color.Transparent
        Me.lblShipName.Location = New System.Drawing.Point(14, 48)
        Me.lblShipName.Name = "lblShipName"
        Me.lblShipName.Size = New System.Drawing.Size(78, 17)
        Me.lblShipName.TabIndex = 48
        Me.lblShipName.Text = "Ship Name"
        '
        'cboShipVia
        '
        Me.cboShipVia.Location = New System.Drawing.Point(160, 67)
        Me.cboShipVia.Name = "cboShipVia"
        Me.cboShipVia.Size = New System.Drawing.Size(166, 21)
        Me.cboShipVia.TabIndex = 11
        '
        'lblShipVia
        '
        Me.lblShipVia.BackColor = System.Drawing.Color.Transparent
        Me.lblShipVia.Location = New System.Drawing.Point(14, 69)
        Me.lblShipVia.Name = "lblShipVia"
        Me.lblShipVia.Size = New System.Drawing.Size(78, 17)
        Me.lblShipVia.TabIndex = 49
        Me.lblShipVia.Text = "Ship Via"
        '
        'txtShipRegion
        '
        Me.txtShipRegion.Location = New System.Drawing.Point(160, 89)
        Me.txtShipRegion.Name = "txtShipRegion"
        Me.txtShipRegion.Size = New System.Drawing.Size(166, 21)
        Me.txtShipRegion.TabIndex = 14
        '
        'lblShipRegion
        '
        Me.lblShipRegion.BackColor = System.Drawing.Color.Transparent
        Me.lblShipRegion.Location = New System.Drawing.Point(14, 91)
        Me.lblShipRegion.Name = "lblShipRegion"
        Me.lblShipRegion.Size = New System.Drawing.Size(78, 17)
        Me.lblShipRegion.TabIndex = 50
        Me.lblShipRegion.Text = "ShipRegion"
        '
        'txtOrderID
        '
        Me.txtOrderID.Location = New System.Drawing.Point(82, 7)
        Me.txtOrderID.Name = "txtOrderID"
        Me.txtOrderID.Size = New System.Drawing.Size(99, 21)
        Me.txtOrderID.TabIndex = 29
        '
        'lblOrderID
        '
        Me.lblOrderID.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderID.Location = New System.Drawing.Point(12, 10)
        Me.lblOrderID.Name = "lblOrderID"
        Me.lblOrderID.Size = New System.Drawing.Size(52, 17)
        Me.lblOrderID.TabIndex = 51
        Me.lblOrderID.Text = "OrderID"
        '
        'cpfCustomerID
        '
        Me.cpfCustomerID.Location = New System.Drawing.Point(171, 28)
        Me.cpfCustomerID.Name = "cpfCustomerID"
        Me.cpfCustomerID.Size = New System.Drawing.Size(355, 21)
        Me.cpfCustomerID.TabIndex = 25
        '
        'lblCustomerID
        '
        Me.lblCustomerID.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerID.Location = New System.Drawing.Point(11, 29)
        Me.lblCustomerID.Name = "lblCustomerID"
        Me.lblCustomerID.Size = New System.Drawing.Size(151, 17)
        Me.lblCustomerID.TabIndex = 26
        Me.lblCustomerID.Text = "Customer #"
        '
        'dtpShippedDate
        '
        Me.dtpShippedDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpShippedDate.Location = New System.Drawing.Point(160, 23)
        Me.dtpShippedDate.Name = "dtpShippedDate"
        Me.dtpShippedDate.Size = New System.Drawing.Size(166, 21)
        Me.dtpShippedDate.ShowCheckBox = True
        Me.dtpShippedDate.ShowUpDown = False
        Me.dtpShippedDate.TabIndex = 15
        Me.dtpShippedDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lblShippedDate
        '
        Me.lblShippedDate.BackColor = System.Drawing.Color.Transparent
        Me.lblShippedDate.Location = New System.Drawing.Point(14, 26)
        Me.lblShippedDate.Name = "lblShippedDate"
        Me.lblShippedDate.Size = New System.Drawing.Size(140, 17)
        Me.lblShippedDate.TabIndex = 27
        Me.lblShippedDate.Text = "Shipped Date"
        '
        'txtFreight
        '
        Me.txtFreight.Location = New System.Drawing.Point(349, 133)
        Me.txtFreight.Name = "txtFreight"
        Me.txtFreight.Size = New System.Drawing.Size(107, 21)
        Me.txtFreight.TabIndex = 40
        '
        'lblFreight
        '
        Me.lblFreight.BackColor = System.Drawing.Color.Transparent
        Me.lblFreight.Location = New System.Drawing.Point(351, 114)
        Me.lblFreight.Name = "lblFreight"
        Me.lblFreight.Size = New System.Drawing.Size(97, 17)
        Me.lblFreight.TabIndex = 54
        Me.lblFreight.Text = "Freight"
        '
        'txtShipPostalCode
        '
        Me.txtShipPostalCode.Location = New System.Drawing.Point(9, 116)
        Me.txtShipPostalCode.Name = "txtShipPostalCode"
        Me.txtShipPostalCode.Size = New System.Drawing.Size(73, 21)
        Me.txtShipPostalCode.TabIndex = 13
        '
        'txtShipCountry
        '
        Me.txtShipCountry.Location = New System.Drawing.Point(242, 116)
        Me.txtShipCountry.Name = "txtShipCountry"
        Me.txtShipCountry.Size = New System.Drawing.Size(84, 21)
        Me.txtShipCountry.TabIndex = 15
        '
        'txtShipAddress
        '
        Me.txtShipAddress.Location = New System.Drawing.Point(9, 138)
        Me.txtShipAddress.Name = "txtShipAddress"
        Me.txtShipAddress.Size = New System.Drawing.Size(317, 47)
        Me.txtShipAddress.TabIndex = 17
        '
        'dtpOrderTime
        '
        Me.dtpOrderTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpOrderTime.Location = New System.Drawing.Point(349, 83)
        Me.dtpOrderTime.Name = "dtpOrderTime"
        Me.dtpOrderTime.Size = New System.Drawing.Size(107, 19)
        Me.dtpOrderTime.ShowCheckBox = True
        Me.dtpOrderTime.ShowUpDown = True
        Me.dtpOrderTime.TabIndex = 1
        Me.dtpOrderTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        '
        'lblOrderTime
        '
        Me.lblOrderTime.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderTime.Location = New System.Drawing.Point(353, 62)
        Me.lblOrderTime.Name = "lblOrderTime"
        Me.lblOrderTime.Size = New System.Drawing.Size(92, 15)
        Me.lblOrderTime.TabIndex = 55
        Me.lblOrderTime.Text = "OrderTime"
        '
        'txtGrossTotal
        '
        Me.txtGrossTotal.Location = New System.Drawing.Point(349, 183)
        Me.txtGrossTotal.Name = "txtGrossTotal"
        Me.txtGrossTotal.Size = New System.Drawing.Size(107, 21)
        Me.txtGrossTotal.TabIndex = 2
        '
        'lblGrossTotal
        '
        Me.lblGrossTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblGrossTotal.Location = New System.Drawing.Point(351, 166)
        Me.lblGrossTotal.Name = "lblGrossTotal"
        Me.lblGrossTotal.Size = New System.Drawing.Size(97, 17)
        Me.lblGrossTotal.TabIndex = 54
        Me.lblGrossTotal.Text = "GrossTotal"
        '
        'txtDiscountTotal
        '
        Me.txtDiscountTotal.Location = New System.Drawing.Point(349, 227)
        Me.txtDiscountTotal.Name = "txtDiscountTotal"
        Me.txtDiscountTotal.Size = New System.Drawing.Size(107, 21)
        Me.txtDiscountTotal.TabIndex = 1
        '
        'lblDiscountTotal
        '
        Me.lblDiscountTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblDiscountTotal.Location = New System.Drawing.Point(351, 209)
        Me.lblDiscountTotal.Name = "lblDiscountTotal"
        Me.lblDiscountTotal.Size = New System.Drawing.Size(97, 17)
        Me.lblDiscountTotal.TabIndex = 55
        Me.lblDiscountTotal.Text = "DiscountTotal"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(349, 274)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(107, 21)
        Me.txtTotal.TabIndex = 0
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal.Location = New System.Drawing.Point(351, 255)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(97, 17)
        Me.lblTotal.TabIndex = 56
        Me.lblTotal.Text = "Total"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(139812, 139812)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(139812, 139812)
        Me.txtFirstName.TabIndex = 2097184
        '
        'lblFirstName
        '
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.Location = New System.Drawing.Point(139812, 139812)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(139812, 139812)
        Me.lblFirstName.TabIndex = 2097184
        Me.lblFirstName.Text = "FirstName"
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(139812, 139812)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(139812, 139812)
        Me.txtLastName.TabIndex = 2097184
        '
        'lblLastName
        '
        Me.lblLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblLastName.Location = New System.Drawing.Point(139812, 139812)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(139812, 139812)
        Me.lblLastName.TabIndex = 2097184
        Me.lblLastName.Text = "LastName"
        '
        'txtShipperName
        '
        Me.txtShipperName.Location = New System.Drawing.Point(139812, 139812)
        Me.txtShipperName.Name = "txtShipperName"
        Me.txtShipperName.Size = New System.Drawing.Size(139812, 139812)
        Me.txtShipperName.TabIndex = 2097184
        '
        'lblShipperName
        '
        Me.lblShipperName.BackColor = System.Drawing.Color.Transparent
        Me.lblShipperName.Location = New System.Drawing.Point(139812, 139812)
        Me.lblShipperName.Name = "lblShipperName"
        Me.lblShipperName.Size = New System.Drawing.Size(139812, 139812)
        Me.lblShipperName.TabIndex = 2097184
        Me.lblShipperName.Text = "CompanyName"
        '
        'Shipping_Details__frame
        '
        Me.Shipping_Details__frame.BackColor = System.Drawing.Color.Transparent
        Me.Shipping_Details__frame.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtShipCity, Me.txtShipName, Me.lblShipName, Me.cboShipVia, Me.lblShipVia, Me.txtShipRegion, Me.lblShipRegion, Me.dtpShippedDate, Me.lblShippedDate, Me.txtShipPostalCode, Me.txtShipCountry, Me.txtShipAddress})
        Me.Shipping_Details__frame.Location = New System.Drawing.Point(10, 105)
        Me.Shipping_Details__frame.Name = "Shipping_Details__frame"
        Me.Shipping_Details__frame.Size = New System.Drawing.Size(332, 196)
        Me.Shipping_Details__frame.TabIndex = 0
        Me.Shipping_Details__frame.TabStop = False
        Me.Shipping_Details__frame.Text = "Shipping Details"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.cboEmployeeID, Me.lblEmployeeID, Me.dtpOrderDate, Me.lblOrderDate, Me.dtpRequiredDate, Me.lblRequiredDate, Me.txtOrderID, Me.lblOrderID, Me.cpfCustomerID, Me.lblCustomerID, Me.txtFreight, Me.lblFreight, Me.dtpOrderTime, Me.lblOrderTime, Me.txtGrossTotal, Me.lblGrossTotal, Me.txtDiscountTotal, Me.lblDiscountTotal, Me.txtTotal, Me.lblTotal, Me.txtFirstName, Me.lblFirstName, Me.txtLastName, Me.lblLastName, Me.txtShipperName, Me.lblShipperName, Me.Shipping_Details__frame})
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(392, 329)
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.TabStop = False
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        '
        'gd__OrderDetail
        '
        Me.gd__OrderDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.gd__OrderDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gd__OrderDetail.Name = "Me.gd__OrderDetail"
        Me.gd__OrderDetail.Size = New System.Drawing.Size(552, 116)
        Me.gd__OrderDetail.TabIndex = 2097186
        '
        'tp__OrderDetail
        '
        Me.tp__OrderDetail.Controls.AddRange(New System.Windows.Forms.Control() {Me.gd__OrderDetail})
        Me.tp__OrderDetail.Location = New System.Drawing.Point(0, 0)
        Me.tp__OrderDetail.Name = "tp__OrderDetail"
        Me.tp__OrderDetail.Size = New System.Drawing.Size(392, 264)
        Me.tp__OrderDetail.TabIndex = 0
        Me.tp__OrderDetail.Text = "Order Details "
        Me.tp__OrderDetail.AutoScroll = True
        '
        'tabGrid
        '
        Me.tabGrid.Controls.AddRange(New System.Windows.Forms.Control() {Me.tp__OrderDetail})
        Me.tabGrid.Location = New System.Drawing.Point(0, 0)
        Me.tabGrid.Name = "tabGrid"
        Me.tabGrid.SelectedIndex = 0
        Me.tabGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGrid.Size = New System.Drawing.Size(392, 264)
        Me.tabGrid.TabIndex = 2097185
        Me.tabGrid.Alignment = System.Windows.Forms.TabAlignment.Top
        '
        'frmOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ClientSize = New System.Drawing.Size(621, 501)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabGrid, Me.splMain, Me.pnlMain})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Order"
        Me.Text = "2066"
        CType(Me.gd__OrderDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
