Partial Class frmOrderDetailBase__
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

    Protected Friend WithEvents splMain As System.Windows.Forms.Splitter
    Protected Friend WithEvents txtDiscount As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblDiscount As System.Windows.Forms.Label
    Protected Friend WithEvents txtOrderID As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblOrderID As System.Windows.Forms.Label
    Protected Friend WithEvents lkeProductID As DevExpress.XtraEditors.LookUpEdit
    Protected Friend WithEvents lblProductID As System.Windows.Forms.Label
    Protected Friend WithEvents txtQuantity As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Protected Friend WithEvents txtUnitPrice As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblUnitPrice As System.Windows.Forms.Label
    Protected Friend WithEvents txtSubtotal As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblSubtotal As System.Windows.Forms.Label
    Protected Friend WithEvents txtProductName As DevExpress.XtraEditors.TextEdit
    Protected Friend WithEvents lblProductName As System.Windows.Forms.Label
    Protected Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Protected Friend WithEvents tp__OrderDetailSN As System.Windows.Forms.TabPage
    Protected Friend WithEvents gd__OrderDetailSN As DataGrid
    Protected Friend WithEvents tp__OrderDetailColor As System.Windows.Forms.TabPage
    Protected Friend WithEvents gd__OrderDetailColor As DataGrid
    Protected Friend WithEvents tabGrid As System.Windows.Forms.TabControl
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.splMain = New System.Windows.Forms.Splitter
        Me.txtDiscount = New DevExpress.XtraEditors.TextEdit
        Me.lblDiscount = New System.Windows.Forms.Label
        Me.txtOrderID = New DevExpress.XtraEditors.TextEdit
        Me.lblOrderID = New System.Windows.Forms.Label
        Me.lkeProductID = New DevExpress.XtraEditors.LookUpEdit
        Me.lblProductID = New System.Windows.Forms.Label
        Me.txtQuantity = New DevExpress.XtraEditors.TextEdit
        Me.lblQuantity = New System.Windows.Forms.Label
        Me.txtUnitPrice = New DevExpress.XtraEditors.TextEdit
        Me.lblUnitPrice = New System.Windows.Forms.Label
        Me.txtSubtotal = New DevExpress.XtraEditors.TextEdit
        Me.lblSubtotal = New System.Windows.Forms.Label
        Me.txtProductName = New DevExpress.XtraEditors.TextEdit
        Me.lblProductName = New System.Windows.Forms.Label
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.gd__OrderDetailSN = New DataGrid
        Me.tp__OrderDetailSN = New System.Windows.Forms.TabPage
        Me.gd__OrderDetailColor = New DataGrid
        Me.tp__OrderDetailColor = New System.Windows.Forms.TabPage
        Me.tabGrid = New System.Windows.Forms.TabControl
        CType(Me.gd__OrderDetailSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gd__OrderDetailColor, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(138, 10)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(225, 21)
        Me.txtDiscount.TabIndex = 2
        '
        'lblDiscount
        '
        Me.lblDiscount.BackColor = System.Drawing.Color.Transparent
        Me.lblDiscount.Location = New System.Drawing.Point(10, 12)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(121, 17)
        Me.lblDiscount.TabIndex = 1
        Me.lblDiscount.Text = "Discount"
        '
        'txtOrderID
        '
        Me.txtOrderID.Location = New System.Drawing.Point(138, 32)
        Me.txtOrderID.Name = "txtOrderID"
        Me.txtOrderID.Size = New System.Drawing.Size(225, 21)
        Me.txtOrderID.TabIndex = 4
        '
        'lblOrderID
        '
        Me.lblOrderID.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderID.Location = New System.Drawing.Point(10, 34)
        Me.lblOrderID.Name = "lblOrderID"
        Me.lblOrderID.Size = New System.Drawing.Size(121, 17)
        Me.lblOrderID.TabIndex = 3
        Me.lblOrderID.Text = "Order ID"
        '
        'lkeProductID
        '
        Me.lkeProductID.Location = New System.Drawing.Point(138, 53)
        Me.lkeProductID.Name = "lkeProductID"
        Me.lkeProductID.Size = New System.Drawing.Size(225, 21)
        Me.lkeProductID.TabIndex = 6
        '
        'lblProductID
        '
        Me.lblProductID.BackColor = System.Drawing.Color.Transparent
        Me.lblProductID.Location = New System.Drawing.Point(10, 56)
        Me.lblProductID.Name = "lblProductID"
        Me.lblProductID.Size = New System.Drawing.Size(121, 17)
        Me.lblProductID.TabIndex = 5
        Me.lblProductID.Text = "Product"
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(138, 75)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(225, 21)
        Me.txtQuantity.TabIndex = 8
        '
        'lblQuantity
        '
        Me.lblQuantity.BackColor = System.Drawing.Color.Transparent
        Me.lblQuantity.Location = New System.Drawing.Point(10, 77)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(121, 17)
        Me.lblQuantity.TabIndex = 7
        Me.lblQuantity.Text = "Quantity"
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.Location = New System.Drawing.Point(138, 97)
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.Size = New System.Drawing.Size(225, 21)
        Me.txtUnitPrice.TabIndex = 10
        '
        'lblUnitPrice
        '
        Me.lblUnitPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblUnitPrice.Location = New System.Drawing.Point(10, 99)
        Me.lblUnitPrice.Name = "lblUnitPrice"
        Me.lblUnitPrice.Size = New System.Drawing.Size(121, 17)
        Me.lblUnitPrice.TabIndex = 9
        Me.lblUnitPrice.Text = "Unit Price"
        '
        'txtSubtotal
        '
        Me.txtSubtotal.Location = New System.Drawing.Point(138, 118)
        Me.txtSubtotal.Name = "txtSubtotal"
        Me.txtSubtotal.Size = New System.Drawing.Size(189, 21)
        Me.txtSubtotal.TabIndex = 12
        '
        'lblSubtotal
        '
        Me.lblSubtotal.BackColor = System.Drawing.Color.Transparent
        Me.lblSubtotal.Location = New System.Drawing.Point(10, 121)
        Me.lblSubtotal.Name = "lblSubtotal"
        Me.lblSubtotal.Size = New System.Drawing.Size(121, 17)
        Me.lblSubtotal.TabIndex = 11
        Me.lblSubtotal.Text = "Sub total"
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(139812, 139812)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(139812, 139812)
        Me.txtProductName.TabIndex = 2097184
        '
        'lblProductName
        '
        Me.lblProductName.BackColor = System.Drawing.Color.Transparent
        Me.lblProductName.Location = New System.Drawing.Point(139812, 139812)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(139812, 139812)
        Me.lblProductName.TabIndex = 2097184
        Me.lblProductName.Text = "ProductName"
        '
        'pnlMain
        '
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtDiscount, Me.lblDiscount, Me.txtOrderID, Me.lblOrderID, Me.lkeProductID, Me.lblProductID, Me.txtQuantity, Me.lblQuantity, Me.txtUnitPrice, Me.lblUnitPrice, Me.txtSubtotal, Me.lblSubtotal, Me.txtProductName, Me.lblProductName})
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(392, 163)
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.TabStop = False
        '
        'gd__OrderDetailSN
        '
        Me.gd__OrderDetailSN.Cursor = System.Windows.Forms.Cursors.Default
        Me.gd__OrderDetailSN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gd__OrderDetailSN.Name = "Me.gd__OrderDetailSN"
        Me.gd__OrderDetailSN.Size = New System.Drawing.Size(552, 116)
        Me.gd__OrderDetailSN.TabIndex = 2097186
        '
        'tp__OrderDetailSN
        '
        Me.tp__OrderDetailSN.Controls.AddRange(New System.Windows.Forms.Control() {Me.gd__OrderDetailSN})
        Me.tp__OrderDetailSN.Location = New System.Drawing.Point(0, 0)
        Me.tp__OrderDetailSN.Name = "tp__OrderDetailSN"
        Me.tp__OrderDetailSN.Size = New System.Drawing.Size(392, 264)
        Me.tp__OrderDetailSN.TabIndex = 0
        Me.tp__OrderDetailSN.Text = "Order Detail Serial Numbers"
        Me.tp__OrderDetailSN.AutoScroll = True
        '
        'gd__OrderDetailColor
        '
        Me.gd__OrderDetailColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.gd__OrderDetailColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gd__OrderDetailColor.Name = "Me.gd__OrderDetailColor"
        Me.gd__OrderDetailColor.Size = New System.Drawing.Size(552, 116)
        Me.gd__OrderDetailColor.TabIndex = 2097187
        '
        'tp__OrderDetailColor
        '
        Me.tp__OrderDetailColor.Controls.AddRange(New System.Windows.Forms.Control() {Me.gd__OrderDetailColor})
        Me.tp__OrderDetailColor.Location = New System.Drawing.Point(0, 0)
        Me.tp__OrderDetailColor.Name = "tp__OrderDetailColor"
        Me.tp__OrderDetailColor.Size = New System.Drawing.Size(392, 264)
        Me.tp__OrderDetailColor.TabIndex = 0
        Me.tp__OrderDetailColor.Text = "Order Detail Colors"
        Me.tp__OrderDetailColor.AutoScroll = True
        '
        'tabGrid
        '
        Me.tabGrid.Controls.AddRange(New System.Windows.Forms.Control() {Me.tp__OrderDetailSN, Me.tp__OrderDetailColor})
        Me.tabGrid.Location = New System.Drawing.Point(0, 0)
        Me.tabGrid.Name = "tabGrid"
        Me.tabGrid.SelectedIndex = 0
        Me.tabGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGrid.Size = New System.Drawing.Size(392, 264)
        Me.tabGrid.TabIndex = 2097185
        Me.tabGrid.Alignment = System.Windows.Forms.TabAlignment.Bottom
        '
        'frmOrderDetailBase__
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ClientSize = New System.Drawing.Size(560, 421)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabGrid, Me.splMain, Me.pnlMain})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "OrderDetail"
        Me.Text = "2086"
        CType(Me.gd__OrderDetailSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gd__OrderDetailColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
