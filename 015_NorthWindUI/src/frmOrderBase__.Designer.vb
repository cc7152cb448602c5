Partial Class frmOrderBase__
#Region " Windows Form Designer generated code "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.splMain = New System.Windows.Forms.Splitter
        Me.jmcEmployeeID = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.lblEmployeeID = New System.Windows.Forms.Label
        Me.jccOrderDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.lblOrderDate = New System.Windows.Forms.Label
        Me.jccRequiredDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.lblRequiredDate = New System.Windows.Forms.Label
        Me.txtShipCity = New System.Windows.Forms.TextBox
        Me.txtShipName = New System.Windows.Forms.TextBox
        Me.lblShipName = New System.Windows.Forms.Label
        Me.jmcShipVia = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.lblShipVia = New System.Windows.Forms.Label
        Me.txtShipRegion = New System.Windows.Forms.TextBox
        Me.lblShipRegion = New System.Windows.Forms.Label
        Me.txtOrderID = New System.Windows.Forms.TextBox
        Me.lblOrderID = New System.Windows.Forms.Label
        Me.cpfCustomerID = New VelreLor.Windows.Controls.CXPromptForm
        Me.lblCustomerID = New System.Windows.Forms.Label
        Me.jccShippedDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.lblShippedDate = New System.Windows.Forms.Label
        Me.txtFreight = New System.Windows.Forms.TextBox
        Me.lblFreight = New System.Windows.Forms.Label
        Me.txtShipPostalCode = New System.Windows.Forms.TextBox
        Me.txtShipCountry = New System.Windows.Forms.TextBox
        Me.txtShipAddress = New System.Windows.Forms.TextBox
        Me.jccOrderTime = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.lblOrderTime = New System.Windows.Forms.Label
        Me.txtGrossTotal = New System.Windows.Forms.TextBox
        Me.lblGrossTotal = New System.Windows.Forms.Label
        Me.txtDiscountTotal = New System.Windows.Forms.TextBox
        Me.lblDiscountTotal = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.lblTotal = New System.Windows.Forms.Label
        Me.Shipping_Information___frame = New System.Windows.Forms.GroupBox
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.gd__OrderDetail = New NorthWindUI.DataGrid
        Me.tp__OrderDetail = New Janus.Windows.UI.Tab.UITabPage
        Me.tabGrid = New Janus.Windows.UI.Tab.UITab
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
        'jmcEmployeeID
        '
        Me.jmcEmployeeID.Location = New System.Drawing.Point(168, 184)
        Me.jmcEmployeeID.Name = "jmcEmployeeID"
        Me.jmcEmployeeID.Size = New System.Drawing.Size(165, 21)
        Me.jmcEmployeeID.TabIndex = 1
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.BackColor = System.Drawing.Color.Transparent
        Me.lblEmployeeID.Location = New System.Drawing.Point(12, 186)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(146, 17)
        Me.lblEmployeeID.TabIndex = 4
        Me.lblEmployeeID.Text = "Employee"
        '
        'jccOrderDate
        '
        Me.jccOrderDate.BindableValue = System.DateTime.Today
        Me.jccOrderDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.jccOrderDate.DropDownCalendar.Name = ""
        Me.jccOrderDate.DropDownCalendar.Size = New System.Drawing.Size(164, 168)
        Me.jccOrderDate.DropDownCalendar.TabIndex = 0
        Me.jccOrderDate.Location = New System.Drawing.Point(411, 9)
        Me.jccOrderDate.Name = "jccOrderDate"
        Me.jccOrderDate.Size = New System.Drawing.Size(165, 21)
        Me.jccOrderDate.TabIndex = 3
        '
        'lblOrderDate
        '
        Me.lblOrderDate.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderDate.Location = New System.Drawing.Point(259, 10)
        Me.lblOrderDate.Name = "lblOrderDate"
        Me.lblOrderDate.Size = New System.Drawing.Size(150, 17)
        Me.lblOrderDate.TabIndex = 8
        Me.lblOrderDate.Text = "Order Date"
        '
        'jccRequiredDate
        '
        Me.jccRequiredDate.BindableValue = System.DateTime.Today
        Me.jccRequiredDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.jccRequiredDate.DropDownCalendar.Name = ""
        Me.jccRequiredDate.DropDownCalendar.Size = New System.Drawing.Size(164, 168)
        Me.jccRequiredDate.DropDownCalendar.TabIndex = 0
        Me.jccRequiredDate.Location = New System.Drawing.Point(168, 206)
        Me.jccRequiredDate.Name = "jccRequiredDate"
        Me.jccRequiredDate.Size = New System.Drawing.Size(165, 21)
        Me.jccRequiredDate.TabIndex = 9
        '
        'lblRequiredDate
        '
        Me.lblRequiredDate.BackColor = System.Drawing.Color.Transparent
        Me.lblRequiredDate.Location = New System.Drawing.Point(12, 208)
        Me.lblRequiredDate.Name = "lblRequiredDate"
        Me.lblRequiredDate.Size = New System.Drawing.Size(146, 17)
        Me.lblRequiredDate.TabIndex = 11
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
        Me.txtShipName.TabIndex = 10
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
        'jmcShipVia
        '
        Me.jmcShipVia.Location = New System.Drawing.Point(366, 23)
        Me.jmcShipVia.Name = "jmcShipVia"
        Me.jmcShipVia.Size = New System.Drawing.Size(152, 21)
        Me.jmcShipVia.TabIndex = 8
        '
        'lblShipVia
        '
        Me.lblShipVia.BackColor = System.Drawing.Color.Transparent
        Me.lblShipVia.Location = New System.Drawing.Point(280, 26)
        Me.lblShipVia.Name = "lblShipVia"
        Me.lblShipVia.Size = New System.Drawing.Size(78, 17)
        Me.lblShipVia.TabIndex = 9
        Me.lblShipVia.Text = "Ship Via"
        '
        'txtShipRegion
        '
        Me.txtShipRegion.Location = New System.Drawing.Point(366, 46)
        Me.txtShipRegion.Name = "txtShipRegion"
        Me.txtShipRegion.Size = New System.Drawing.Size(152, 21)
        Me.txtShipRegion.TabIndex = 12
        '
        'lblShipRegion
        '
        Me.lblShipRegion.BackColor = System.Drawing.Color.Transparent
        Me.lblShipRegion.Location = New System.Drawing.Point(279, 49)
        Me.lblShipRegion.Name = "lblShipRegion"
        Me.lblShipRegion.Size = New System.Drawing.Size(78, 17)
        Me.lblShipRegion.TabIndex = 13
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
        Me.lblOrderID.TabIndex = 2
        Me.lblOrderID.Text = "OrderID"
        '
        'cpfCustomerID
        '
        Me.cpfCustomerID.Location = New System.Drawing.Point(168, 162)
        Me.cpfCustomerID.Name = "cpfCustomerID"
        Me.cpfCustomerID.Size = New System.Drawing.Size(503, 21)
        Me.cpfCustomerID.TabIndex = 18
        '
        'lblCustomerID
        '
        Me.lblCustomerID.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerID.Location = New System.Drawing.Point(12, 164)
        Me.lblCustomerID.Name = "lblCustomerID"
        Me.lblCustomerID.Size = New System.Drawing.Size(146, 17)
        Me.lblCustomerID.TabIndex = 19
        Me.lblCustomerID.Text = "Customer #"
        '
        'jccShippedDate
        '
        Me.jccShippedDate.BindableValue = System.DateTime.Today
        Me.jccShippedDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.jccShippedDate.DropDownCalendar.Name = ""
        Me.jccShippedDate.DropDownCalendar.Size = New System.Drawing.Size(164, 168)
        Me.jccShippedDate.DropDownCalendar.TabIndex = 0
        Me.jccShippedDate.Location = New System.Drawing.Point(111, 23)
        Me.jccShippedDate.Name = "jccShippedDate"
        Me.jccShippedDate.Size = New System.Drawing.Size(154, 21)
        Me.jccShippedDate.TabIndex = 6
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
        Me.txtFreight.Location = New System.Drawing.Point(500, 184)
        Me.txtFreight.Name = "txtFreight"
        Me.txtFreight.Size = New System.Drawing.Size(171, 21)
        Me.txtFreight.TabIndex = 24
        '
        'lblFreight
        '
        Me.lblFreight.BackColor = System.Drawing.Color.Transparent
        Me.lblFreight.Location = New System.Drawing.Point(345, 186)
        Me.lblFreight.Name = "lblFreight"
        Me.lblFreight.Size = New System.Drawing.Size(146, 17)
        Me.lblFreight.TabIndex = 25
        Me.lblFreight.Text = "Freight"
        '
        'txtShipPostalCode
        '
        Me.txtShipPostalCode.Location = New System.Drawing.Point(13, 69)
        Me.txtShipPostalCode.Name = "txtShipPostalCode"
        Me.txtShipPostalCode.Size = New System.Drawing.Size(63, 21)
        Me.txtShipPostalCode.TabIndex = 14
        '
        'txtShipCountry
        '
        Me.txtShipCountry.Location = New System.Drawing.Point(413, 69)
        Me.txtShipCountry.Name = "txtShipCountry"
        Me.txtShipCountry.Size = New System.Drawing.Size(104, 21)
        Me.txtShipCountry.TabIndex = 16
        '
        'txtShipAddress
        '
        Me.txtShipAddress.Location = New System.Drawing.Point(13, 92)
        Me.txtShipAddress.Name = "txtShipAddress"
        Me.txtShipAddress.Size = New System.Drawing.Size(504, 21)
        Me.txtShipAddress.TabIndex = 17
        '
        'jccOrderTime
        '
        Me.jccOrderTime.BindableValue = System.DateTime.Today
        Me.jccOrderTime.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.jccOrderTime.DropDownCalendar.Name = ""
        Me.jccOrderTime.DropDownCalendar.Size = New System.Drawing.Size(164, 168)
        Me.jccOrderTime.DropDownCalendar.TabIndex = 0
        Me.jccOrderTime.Location = New System.Drawing.Point(500, 206)
        Me.jccOrderTime.Name = "jccOrderTime"
        Me.jccOrderTime.Size = New System.Drawing.Size(171, 21)
        Me.jccOrderTime.TabIndex = 26
        '
        'lblOrderTime
        '
        Me.lblOrderTime.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderTime.Location = New System.Drawing.Point(345, 208)
        Me.lblOrderTime.Name = "lblOrderTime"
        Me.lblOrderTime.Size = New System.Drawing.Size(146, 15)
        Me.lblOrderTime.TabIndex = 27
        Me.lblOrderTime.Text = "Order Time"
        '
        'txtGrossTotal
        '
        Me.txtGrossTotal.Location = New System.Drawing.Point(116, 230)
        Me.txtGrossTotal.Name = "txtGrossTotal"
        Me.txtGrossTotal.Size = New System.Drawing.Size(107, 21)
        Me.txtGrossTotal.TabIndex = 28
        '
        'lblGrossTotal
        '
        Me.lblGrossTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblGrossTotal.Location = New System.Drawing.Point(12, 231)
        Me.lblGrossTotal.Name = "lblGrossTotal"
        Me.lblGrossTotal.Size = New System.Drawing.Size(97, 17)
        Me.lblGrossTotal.TabIndex = 29
        Me.lblGrossTotal.Text = "GrossTotal"
        '
        'txtDiscountTotal
        '
        Me.txtDiscountTotal.Location = New System.Drawing.Point(351, 230)
        Me.txtDiscountTotal.Name = "txtDiscountTotal"
        Me.txtDiscountTotal.Size = New System.Drawing.Size(107, 21)
        Me.txtDiscountTotal.TabIndex = 30
        '
        'lblDiscountTotal
        '
        Me.lblDiscountTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblDiscountTotal.Location = New System.Drawing.Point(241, 231)
        Me.lblDiscountTotal.Name = "lblDiscountTotal"
        Me.lblDiscountTotal.Size = New System.Drawing.Size(97, 17)
        Me.lblDiscountTotal.TabIndex = 31
        Me.lblDiscountTotal.Text = "Discount Total"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(564, 230)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(107, 21)
        Me.txtTotal.TabIndex = 32
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal.Location = New System.Drawing.Point(463, 231)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(97, 17)
        Me.lblTotal.TabIndex = 33
        Me.lblTotal.Text = "Total"
        '
        'Shipping_Information___frame
        '
        Me.Shipping_Information___frame.BackColor = System.Drawing.Color.Transparent
        Me.Shipping_Information___frame.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtShipCity, Me.txtShipName, Me.lblShipName, Me.jmcShipVia, Me.lblShipVia, Me.txtShipRegion, Me.lblShipRegion, Me.jccShippedDate, Me.lblShippedDate, Me.txtShipPostalCode, Me.txtShipCountry, Me.txtShipAddress})
        Me.Shipping_Information___frame.Location = New System.Drawing.Point(12, 38)
        Me.Shipping_Information___frame.Name = "Shipping_Information___frame"
        Me.Shipping_Information___frame.Size = New System.Drawing.Size(545, 119)
        Me.Shipping_Information___frame.TabIndex = 5
        Me.Shipping_Information___frame.TabStop = False
        Me.Shipping_Information___frame.Text = "Shipping Information:"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.jmcEmployeeID, Me.lblEmployeeID, Me.jccOrderDate, Me.lblOrderDate, Me.jccRequiredDate, Me.lblRequiredDate, Me.txtOrderID, Me.lblOrderID, Me.cpfCustomerID, Me.lblCustomerID, Me.txtFreight, Me.lblFreight, Me.jccOrderTime, Me.lblOrderTime, Me.txtGrossTotal, Me.lblGrossTotal, Me.txtDiscountTotal, Me.lblDiscountTotal, Me.txtTotal, Me.lblTotal, Me.Shipping_Information___frame})
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(392, 269)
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
        Me.gd__OrderDetail.TabIndex = 34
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
        Me.tabGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGrid.Size = New System.Drawing.Size(392, 264)
        Me.tabGrid.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.tp__OrderDetail})
        Me.tabGrid.TabIndex = 33
        Me.tabGrid.VisualStyle = Janus.Windows.UI.Tab.TabVisualStyle.Office2003
        Me.tabGrid.ItemSize = New System.Drawing.Size(22, 22)
        Me.tabGrid.TabStripAlignment = CType(3, Janus.Windows.UI.Tab.TabStripAlignment)
        '
        'frmOrderBase__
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

#End Region


    Protected Friend WithEvents splMain As System.Windows.Forms.Splitter
    Protected Friend WithEvents jmcEmployeeID As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Protected Friend WithEvents lblEmployeeID As System.Windows.Forms.Label
    Protected Friend WithEvents jccOrderDate As Janus.Windows.CalendarCombo.CalendarCombo
    Protected Friend WithEvents lblOrderDate As System.Windows.Forms.Label
    Protected Friend WithEvents jccRequiredDate As Janus.Windows.CalendarCombo.CalendarCombo
    Protected Friend WithEvents lblRequiredDate As System.Windows.Forms.Label
    Protected Friend WithEvents txtShipCity As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtShipName As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblShipName As System.Windows.Forms.Label
    Protected Friend WithEvents jmcShipVia As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Protected Friend WithEvents lblShipVia As System.Windows.Forms.Label
    Protected Friend WithEvents txtShipRegion As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblShipRegion As System.Windows.Forms.Label
    Protected Friend WithEvents txtOrderID As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblOrderID As System.Windows.Forms.Label
    Protected Friend WithEvents cpfCustomerID As VelreLor.Windows.Controls.CXPromptForm
    Protected Friend WithEvents lblCustomerID As System.Windows.Forms.Label
    Protected Friend WithEvents jccShippedDate As Janus.Windows.CalendarCombo.CalendarCombo
    Protected Friend WithEvents lblShippedDate As System.Windows.Forms.Label
    Protected Friend WithEvents txtFreight As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblFreight As System.Windows.Forms.Label
    Protected Friend WithEvents txtShipPostalCode As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtShipCountry As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtShipAddress As System.Windows.Forms.TextBox
    Protected Friend WithEvents jccOrderTime As Janus.Windows.CalendarCombo.CalendarCombo
    Protected Friend WithEvents lblOrderTime As System.Windows.Forms.Label
    Protected Friend WithEvents txtGrossTotal As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblGrossTotal As System.Windows.Forms.Label
    Protected Friend WithEvents txtDiscountTotal As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblDiscountTotal As System.Windows.Forms.Label
    Protected Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblTotal As System.Windows.Forms.Label
    Protected Friend WithEvents Shipping_Information___frame As System.Windows.Forms.GroupBox
    Protected Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Protected Friend WithEvents tp__OrderDetail As Janus.Windows.UI.Tab.UITabPage
    Protected Friend WithEvents gd__OrderDetail As DataGrid
    Protected Friend WithEvents tabGrid As Janus.Windows.UI.Tab.UITab
End Class
