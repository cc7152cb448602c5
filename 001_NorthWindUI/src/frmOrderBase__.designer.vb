Partial Class frmOrderBase__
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

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.splMain = New System.Windows.Forms.Splitter
        Me.lkeEmployeeID = New DevExpress.XtraEditors.LookUpEdit
        Me.lblEmployeeID = New System.Windows.Forms.Label
        Me.dteOrderDate = New DevExpress.XtraEditors.DateEdit
        Me.lblOrderDate = New System.Windows.Forms.Label
        Me.dteRequiredDate = New DevExpress.XtraEditors.DateEdit
        Me.lblRequiredDate = New System.Windows.Forms.Label
        Me.txtShipCity = New DevExpress.XtraEditors.TextEdit
        Me.txtShipName = New DevExpress.XtraEditors.TextEdit
        Me.lblShipName = New System.Windows.Forms.Label
        Me.lkeShipVia = New DevExpress.XtraEditors.LookUpEdit
        Me.lblShipVia = New System.Windows.Forms.Label
        Me.txtShipRegion = New DevExpress.XtraEditors.TextEdit
        Me.lblShipRegion = New System.Windows.Forms.Label
        Me.txtOrderID = New DevExpress.XtraEditors.TextEdit
        Me.lblOrderID = New System.Windows.Forms.Label
        Me.cpfCustomerID = New VelreLor.Windows.Controls.CXPromptForm
        Me.lblCustomerID = New System.Windows.Forms.Label
        Me.dteShippedDate = New DevExpress.XtraEditors.DateEdit
        Me.lblShippedDate = New System.Windows.Forms.Label
        Me.txtFreight = New DevExpress.XtraEditors.TextEdit
        Me.lblFreight = New System.Windows.Forms.Label
        Me.txtShipPostalCode = New DevExpress.XtraEditors.TextEdit
        Me.txtShipCountry = New DevExpress.XtraEditors.TextEdit
        Me.txtShipAddress = New DevExpress.XtraEditors.TextEdit
        Me.dteOrderTime = New DevExpress.XtraEditors.DateEdit
        Me.lblOrderTime = New System.Windows.Forms.Label
        Me.txtGrossTotal = New DevExpress.XtraEditors.TextEdit
        Me.lblGrossTotal = New System.Windows.Forms.Label
        Me.txtDiscountTotal = New DevExpress.XtraEditors.TextEdit
        Me.lblDiscountTotal = New System.Windows.Forms.Label
        Me.txtTotal = New DevExpress.XtraEditors.TextEdit
        Me.lblTotal = New System.Windows.Forms.Label
        Me.txtFirstName = New DevExpress.XtraEditors.TextEdit
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.Shipping_Information___frame = New System.Windows.Forms.GroupBox
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.gd__OrderDetail = New DataGrid
        Me.tp__OrderDetail = New System.Windows.Forms.TabPage
        Me.tabGrid = New System.Windows.Forms.TabControl
        CType(Me.gd__OrderDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splMain
        '
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.splMain.Location = New System.Drawing.Point(0, 264)
        Me.splMain.Name = "splMain"
        Me.splMain.Size = New System.Drawing.Size(480, 8)
        Me.splMain.TabStop = False
        '
        'lkeEmployeeID
        '
        Me.lkeEmployeeID.Location = New System.Drawing.Point(168, 183)
        Me.lkeEmployeeID.Name = "lkeEmployeeID"
        Me.lkeEmployeeID.Size = New System.Drawing.Size(165, 21)
        Me.lkeEmployeeID.TabIndex = 19
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.BackColor = System.Drawing.Color.Transparent
        Me.lblEmployeeID.Location = New System.Drawing.Point(12, 185)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(146, 17)
        Me.lblEmployeeID.TabIndex = 21
        Me.lblEmployeeID.Text = "Employee"
        '
        'dteOrderDate
        '
        Me.dteOrderDate.Location = New System.Drawing.Point(411, 9)
        Me.dteOrderDate.Name = "dteOrderDate"
        Me.dteOrderDate.Size = New System.Drawing.Size(165, 21)
        Me.dteOrderDate.TabIndex = 2
        Me.dteOrderDate.DateTime = DateTime.Today
        '
        'lblOrderDate
        '
        Me.lblOrderDate.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderDate.Location = New System.Drawing.Point(263, 10)
        Me.lblOrderDate.Name = "lblOrderDate"
        Me.lblOrderDate.Size = New System.Drawing.Size(146, 17)
        Me.lblOrderDate.TabIndex = 4
        Me.lblOrderDate.Text = "Order Date"
        '
        'dteRequiredDate
        '
        Me.dteRequiredDate.Location = New System.Drawing.Point(168, 204)
        Me.dteRequiredDate.Name = "dteRequiredDate"
        Me.dteRequiredDate.Size = New System.Drawing.Size(165, 21)
        Me.dteRequiredDate.TabIndex = 23
        Me.dteRequiredDate.DateTime = DateTime.Today
        '
        'lblRequiredDate
        '
        Me.lblRequiredDate.BackColor = System.Drawing.Color.Transparent
        Me.lblRequiredDate.Location = New System.Drawing.Point(12, 206)
        Me.lblRequiredDate.Name = "lblRequiredDate"
        Me.lblRequiredDate.Size = New System.Drawing.Size(146, 17)
        Me.lblRequiredDate.TabIndex = 25
        Me.lblRequiredDate.Text = "Required Date"
        '
        'txtShipCity
        '
        Me.txtShipCity.Location = New System.Drawing.Point(77, 70)
        Me.txtShipCity.Name = "txtShipCity"
        Me.txtShipCity.Size = New System.Drawing.Size(332, 21)
        Me.txtShipCity.TabIndex = 15
        '
        'txtShipName
        '
        Me.txtShipName.Location = New System.Drawing.Point(111, 46)
        Me.txtShipName.Name = "txtShipName"
        Me.txtShipName.Size = New System.Drawing.Size(154, 21)
        Me.txtShipName.TabIndex = 9
        '
        'lblShipName
        '
        Me.lblShipName.BackColor = System.Drawing.Color.Transparent
        Me.lblShipName.Location = New System.Drawing.Point(14, 49)
        Me.lblShipName.Name = "lblShipName"
        Me.lblShipName.Size = New System.Drawing.Size(78, 17)
        Me.lblShipName.TabIndex = 11
        Me.lblShipName.Text = "Ship Name"
        '
        'lkeShipVia
        '
        Me.lkeShipVia.Location = New System.Drawing.Point(366, 23)
        Me.lkeShipVia.Name = "lkeShipVia"
        Me.lkeShipVia.Size = New System.Drawing.Size(152, 21)
        Me.lkeShipVia.TabIndex = 6
        '
        'lblShipVia
        '
        Me.lblShipVia.BackColor = System.Drawing.Color.Transparent
        Me.lblShipVia.Location = New System.Drawing.Point(280, 26)
        Me.lblShipVia.Name = "lblShipVia"
        Me.lblShipVia.Size = New System.Drawing.Size(78, 17)
        Me.lblShipVia.TabIndex = 8
        Me.lblShipVia.Text = "Ship Via"
        '
        'txtShipRegion
        '
        Me.txtShipRegion.Location = New System.Drawing.Point(366, 46)
        Me.txtShipRegion.Name = "txtShipRegion"
        Me.txtShipRegion.Size = New System.Drawing.Size(152, 21)
        Me.txtShipRegion.TabIndex = 10
        '
        'lblShipRegion
        '
        Me.lblShipRegion.BackColor = System.Drawing.Color.Transparent
        Me.lblShipRegion.Location = New System.Drawing.Point(279, 49)
        Me.lblShipRegion.Name = "lblShipRegion"
        Me.lblShipRegion.Size = New System.Drawing.Size(78, 17)
        Me.lblShipRegion.TabIndex = 12
        Me.lblShipRegion.Text = "Ship Region"
        '
        'txtOrderID
        '
        Me.txtOrderID.Location = New System.Drawing.Point(143, 7)
        Me.txtOrderID.Name = "txtOrderID"
        Me.txtOrderID.Size = New System.Drawing.Size(104, 21)
        Me.txtOrderID.TabIndex = 1
        '
        'lblOrderID
        '
        Me.lblOrderID.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderID.Location = New System.Drawing.Point(12, 10)
        Me.lblOrderID.Name = "lblOrderID"
        Me.lblOrderID.Size = New System.Drawing.Size(112, 17)
        Me.lblOrderID.TabIndex = 3
        Me.lblOrderID.Text = "OrderID"
        '
        'cpfCustomerID
        '
        Me.cpfCustomerID.Location = New System.Drawing.Point(168, 162)
        Me.cpfCustomerID.Name = "cpfCustomerID"
        Me.cpfCustomerID.Size = New System.Drawing.Size(503, 21)
        Me.cpfCustomerID.TabIndex = 17
        '
        'lblCustomerID
        '
        Me.lblCustomerID.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerID.Location = New System.Drawing.Point(12, 164)
        Me.lblCustomerID.Name = "lblCustomerID"
        Me.lblCustomerID.Size = New System.Drawing.Size(146, 17)
        Me.lblCustomerID.TabIndex = 18
        Me.lblCustomerID.Text = "Customer #"
        '
        'dteShippedDate
        '
        Me.dteShippedDate.Location = New System.Drawing.Point(111, 23)
        Me.dteShippedDate.Name = "dteShippedDate"
        Me.dteShippedDate.Size = New System.Drawing.Size(154, 21)
        Me.dteShippedDate.TabIndex = 5
        Me.dteShippedDate.DateTime = DateTime.Today
        '
        'lblShippedDate
        '
        Me.lblShippedDate.BackColor = System.Drawing.Color.Transparent
        Me.lblShippedDate.Location = New System.Drawing.Point(14, 26)
        Me.lblShippedDate.Name = "lblShippedDate"
        Me.lblShippedDate.Size = New System.Drawing.Size(117, 17)
        Me.lblShippedDate.TabIndex = 7
        Me.lblShippedDate.Text = "Shipped Date"
        '
        'txtFreight
        '
        Me.txtFreight.Location = New System.Drawing.Point(500, 183)
        Me.txtFreight.Name = "txtFreight"
        Me.txtFreight.Size = New System.Drawing.Size(171, 21)
        Me.txtFreight.TabIndex = 20
        '
        'lblFreight
        '
        Me.lblFreight.BackColor = System.Drawing.Color.Transparent
        Me.lblFreight.Location = New System.Drawing.Point(345, 185)
        Me.lblFreight.Name = "lblFreight"
        Me.lblFreight.Size = New System.Drawing.Size(146, 17)
        Me.lblFreight.TabIndex = 22
        Me.lblFreight.Text = "Freight"
        '
        'txtShipPostalCode
        '
        Me.txtShipPostalCode.Location = New System.Drawing.Point(13, 69)
        Me.txtShipPostalCode.Name = "txtShipPostalCode"
        Me.txtShipPostalCode.Size = New System.Drawing.Size(63, 21)
        Me.txtShipPostalCode.TabIndex = 13
        '
        'txtShipCountry
        '
        Me.txtShipCountry.Location = New System.Drawing.Point(413, 69)
        Me.txtShipCountry.Name = "txtShipCountry"
        Me.txtShipCountry.Size = New System.Drawing.Size(104, 21)
        Me.txtShipCountry.TabIndex = 14
        '
        'txtShipAddress
        '
        Me.txtShipAddress.Location = New System.Drawing.Point(13, 92)
        Me.txtShipAddress.Name = "txtShipAddress"
        Me.txtShipAddress.Size = New System.Drawing.Size(504, 21)
        Me.txtShipAddress.TabIndex = 16
        '
        'dteOrderTime
        '
        Me.dteOrderTime.Location = New System.Drawing.Point(500, 204)
        Me.dteOrderTime.Name = "dteOrderTime"
        Me.dteOrderTime.Size = New System.Drawing.Size(171, 21)
        Me.dteOrderTime.TabIndex = 24
        Me.dteOrderTime.DateTime = DateTime.Today
        '
        'lblOrderTime
        '
        Me.lblOrderTime.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderTime.Location = New System.Drawing.Point(345, 206)
        Me.lblOrderTime.Name = "lblOrderTime"
        Me.lblOrderTime.Size = New System.Drawing.Size(146, 15)
        Me.lblOrderTime.TabIndex = 26
        Me.lblOrderTime.Text = "Order Time"
        '
        'txtGrossTotal
        '
        Me.txtGrossTotal.Location = New System.Drawing.Point(116, 237)
        Me.txtGrossTotal.Name = "txtGrossTotal"
        Me.txtGrossTotal.Size = New System.Drawing.Size(107, 21)
        Me.txtGrossTotal.TabIndex = 27
        '
        'lblGrossTotal
        '
        Me.lblGrossTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblGrossTotal.Location = New System.Drawing.Point(12, 238)
        Me.lblGrossTotal.Name = "lblGrossTotal"
        Me.lblGrossTotal.Size = New System.Drawing.Size(97, 17)
        Me.lblGrossTotal.TabIndex = 30
        Me.lblGrossTotal.Text = "GrossTotal"
        '
        'txtDiscountTotal
        '
        Me.txtDiscountTotal.Location = New System.Drawing.Point(351, 237)
        Me.txtDiscountTotal.Name = "txtDiscountTotal"
        Me.txtDiscountTotal.Size = New System.Drawing.Size(107, 21)
        Me.txtDiscountTotal.TabIndex = 28
        '
        'lblDiscountTotal
        '
        Me.lblDiscountTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblDiscountTotal.Location = New System.Drawing.Point(241, 238)
        Me.lblDiscountTotal.Name = "lblDiscountTotal"
        Me.lblDiscountTotal.Size = New System.Drawing.Size(97, 17)
        Me.lblDiscountTotal.TabIndex = 31
        Me.lblDiscountTotal.Text = "Discount Total"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(564, 237)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(107, 21)
        Me.txtTotal.TabIndex = 29
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal.Location = New System.Drawing.Point(463, 238)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(97, 17)
        Me.lblTotal.TabIndex = 32
        Me.lblTotal.Text = "Total"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(164, 264)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(133, 23)
        Me.txtFirstName.TabIndex = 34
        '
        'lblFirstName
        '
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.Location = New System.Drawing.Point(13, 266)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(133, 21)
        Me.lblFirstName.TabIndex = 35
        Me.lblFirstName.Text = "FirstName"
        '
        'Shipping_Information___frame
        '
        Me.Shipping_Information___frame.BackColor = System.Drawing.Color.Transparent
        Me.Shipping_Information___frame.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtShipCity, Me.txtShipName, Me.lblShipName, Me.lkeShipVia, Me.lblShipVia, Me.txtShipRegion, Me.lblShipRegion, Me.dteShippedDate, Me.lblShippedDate, Me.txtShipPostalCode, Me.txtShipCountry, Me.txtShipAddress})
        Me.Shipping_Information___frame.Location = New System.Drawing.Point(12, 38)
        Me.Shipping_Information___frame.Name = "Shipping_Information___frame"
        Me.Shipping_Information___frame.Size = New System.Drawing.Size(545, 119)
        Me.Shipping_Information___frame.TabIndex = 5
        Me.Shipping_Information___frame.TabStop = False
        Me.Shipping_Information___frame.Text = "Shipping Information:"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.lkeEmployeeID, Me.lblEmployeeID, Me.dteOrderDate, Me.lblOrderDate, Me.dteRequiredDate, Me.lblRequiredDate, Me.txtOrderID, Me.lblOrderID, Me.cpfCustomerID, Me.lblCustomerID, Me.txtFreight, Me.lblFreight, Me.dteOrderTime, Me.lblOrderTime, Me.txtGrossTotal, Me.lblGrossTotal, Me.txtDiscountTotal, Me.lblDiscountTotal, Me.txtTotal, Me.lblTotal, Me.txtFirstName, Me.lblFirstName, Me.Shipping_Information___frame})
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(392, 290)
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
        Me.gd__OrderDetail.TabIndex = 36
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
        Me.tabGrid.TabIndex = 35
        Me.tabGrid.Alignment = System.Windows.Forms.TabAlignment.Bottom
        '
        'Order
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ClientSize = New System.Drawing.Size(781, 573)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabGrid, Me.splMain, Me.pnlMain})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Order"
        Me.Text = "2066"
        CType(Me.gd__OrderDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected Friend WithEvents splMain As System.Windows.Forms.Splitter
    Protected Friend WithEvents lkeEmployeeID As DevExpress.XtraEditors.LookUpEdit
    Protected Friend WithEvents lblEmployeeID As System.Windows.Forms.Label
    Protected Friend WithEvents dteOrderDate As DevExpress.XtraEditors.DateEdit
    Protected Friend WithEvents lblOrderDate As System.Windows.Forms.Label
    Protected Friend WithEvents dteRequiredDate As DevExpress.XtraEditors.DateEdit
    Protected Friend WithEvents lblRequiredDate As System.Windows.Forms.Label
    Protected Friend WithEvents txtShipCity As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents txtShipName As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblShipName As System.Windows.Forms.Label
    Protected Friend WithEvents lkeShipVia As DevExpress.XtraEditors.LookUpEdit
    Protected Friend WithEvents lblShipVia As System.Windows.Forms.Label
    Protected Friend WithEvents txtShipRegion As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblShipRegion As System.Windows.Forms.Label
    Protected Friend WithEvents txtOrderID As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblOrderID As System.Windows.Forms.Label
    Protected Friend WithEvents cpfCustomerID As VelreLor.Windows.Controls.CXPromptForm
    Protected Friend WithEvents lblCustomerID As System.Windows.Forms.Label
    Protected Friend WithEvents dteShippedDate As DevExpress.XtraEditors.DateEdit
    Protected Friend WithEvents lblShippedDate As System.Windows.Forms.Label
    Protected Friend WithEvents txtFreight As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblFreight As System.Windows.Forms.Label
    Protected Friend WithEvents txtShipPostalCode As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents txtShipCountry As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents txtShipAddress As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents dteOrderTime As DevExpress.XtraEditors.DateEdit
    Protected Friend WithEvents lblOrderTime As System.Windows.Forms.Label
    Protected Friend WithEvents txtGrossTotal As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblGrossTotal As System.Windows.Forms.Label
    Protected Friend WithEvents txtDiscountTotal As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblDiscountTotal As System.Windows.Forms.Label
    Protected Friend WithEvents txtTotal As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblTotal As System.Windows.Forms.Label
    Protected Friend WithEvents txtFirstName As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Protected Friend WithEvents Shipping_Information___frame As System.Windows.Forms.GroupBox
    Protected Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Protected Friend WithEvents tp__OrderDetail As System.Windows.Forms.TabPage
    Protected Friend WithEvents gd__OrderDetail As DataGrid
    Protected Friend WithEvents tabGrid As System.Windows.Forms.TabControl

End Class
