Imports VelreLor.Windows.Forms

Partial Class frmProductBase__

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  Do not modify it
    'using the code editor.
    Protected Friend WithEvents splMain As System.Windows.Forms.Splitter
    Protected Friend WithEvents lstCategoryID As System.Windows.Forms.ListBox
    Protected Friend WithEvents lblCategoryID As System.Windows.Forms.Label
    Protected Friend WithEvents chkDiscontinued As System.Windows.Forms.CheckBox
    Protected Friend WithEvents txtProductID As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblProductID As System.Windows.Forms.Label
    Protected Friend WithEvents txtProductName As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblProductName As System.Windows.Forms.Label
    Protected Friend WithEvents txtQuantityPerUnit As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblQuantityPerUnit As System.Windows.Forms.Label
    Protected Friend WithEvents txtReorderLevel As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblReorderLevel As System.Windows.Forms.Label
    Protected Friend WithEvents cboSupplierID As System.Windows.Forms.ComboBox
    Protected Friend WithEvents lblSupplierID As System.Windows.Forms.Label
    Protected Friend WithEvents txtUnitPrice As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblUnitPrice As System.Windows.Forms.Label
    Protected Friend WithEvents txtUnitsInStock As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblUnitsInStock As System.Windows.Forms.Label
    Protected Friend WithEvents txtUnitsOnOrder As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblUnitsOnOrder As System.Windows.Forms.Label
    Protected Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Protected Friend WithEvents tp__OrderDetail As System.Windows.Forms.TabPage
    Protected Friend WithEvents gd__OrderDetail As DataGrid
    Protected Friend WithEvents tabGrid As System.Windows.Forms.TabControl
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.splMain = New System.Windows.Forms.Splitter
        Me.lstCategoryID = New System.Windows.Forms.ListBox
        Me.lblCategoryID = New System.Windows.Forms.Label
        Me.chkDiscontinued = New System.Windows.Forms.CheckBox
        Me.txtProductID = New System.Windows.Forms.TextBox
        Me.lblProductID = New System.Windows.Forms.Label
        Me.txtProductName = New System.Windows.Forms.TextBox
        Me.lblProductName = New System.Windows.Forms.Label
        Me.txtQuantityPerUnit = New System.Windows.Forms.TextBox
        Me.lblQuantityPerUnit = New System.Windows.Forms.Label
        Me.txtReorderLevel = New System.Windows.Forms.TextBox
        Me.lblReorderLevel = New System.Windows.Forms.Label
        Me.cboSupplierID = New System.Windows.Forms.ComboBox
        Me.lblSupplierID = New System.Windows.Forms.Label
        Me.txtUnitPrice = New System.Windows.Forms.TextBox
        Me.lblUnitPrice = New System.Windows.Forms.Label
        Me.txtUnitsInStock = New System.Windows.Forms.TextBox
        Me.lblUnitsInStock = New System.Windows.Forms.Label
        Me.txtUnitsOnOrder = New System.Windows.Forms.TextBox
        Me.lblUnitsOnOrder = New System.Windows.Forms.Label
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
        'lstCategoryID
        '
        Me.lstCategoryID.ItemHeight = 12
        Me.lstCategoryID.Location = New System.Drawing.Point(137, 10)
        Me.lstCategoryID.Name = "lstCategoryID"
        Me.lstCategoryID.Size = New System.Drawing.Size(225, 110)
        Me.lstCategoryID.TabIndex = 2
        '
        'lblCategoryID
        '
        Me.lblCategoryID.BackColor = System.Drawing.Color.Transparent
        Me.lblCategoryID.Location = New System.Drawing.Point(9, 13)
        Me.lblCategoryID.Name = "lblCategoryID"
        Me.lblCategoryID.Size = New System.Drawing.Size(121, 17)
        Me.lblCategoryID.TabIndex = 38
        Me.lblCategoryID.Text = "Category"
        '
        'chkDiscontinued
        '
        Me.chkDiscontinued.Location = New System.Drawing.Point(175, 127)
        Me.chkDiscontinued.Name = "chkDiscontinued"
        Me.chkDiscontinued.Size = New System.Drawing.Size(196, 21)
        Me.chkDiscontinued.TabIndex = 3
        Me.chkDiscontinued.Text = "Discontinued"
        '
        'txtProductID
        '
        Me.txtProductID.Location = New System.Drawing.Point(53, 127)
        Me.txtProductID.Name = "txtProductID"
        Me.txtProductID.Size = New System.Drawing.Size(106, 21)
        Me.txtProductID.TabIndex = 5
        '
        'lblProductID
        '
        Me.lblProductID.BackColor = System.Drawing.Color.Transparent
        Me.lblProductID.Location = New System.Drawing.Point(9, 130)
        Me.lblProductID.Name = "lblProductID"
        Me.lblProductID.Size = New System.Drawing.Size(33, 17)
        Me.lblProductID.TabIndex = 39
        Me.lblProductID.Text = "#"
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(137, 149)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(225, 21)
        Me.txtProductName.TabIndex = 7
        '
        'lblProductName
        '
        Me.lblProductName.BackColor = System.Drawing.Color.Transparent
        Me.lblProductName.Location = New System.Drawing.Point(9, 151)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(121, 17)
        Me.lblProductName.TabIndex = 40
        Me.lblProductName.Text = "Product Name"
        '
        'txtQuantityPerUnit
        '
        Me.txtQuantityPerUnit.Location = New System.Drawing.Point(137, 171)
        Me.txtQuantityPerUnit.Name = "txtQuantityPerUnit"
        Me.txtQuantityPerUnit.Size = New System.Drawing.Size(225, 21)
        Me.txtQuantityPerUnit.TabIndex = 9
        '
        'lblQuantityPerUnit
        '
        Me.lblQuantityPerUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblQuantityPerUnit.Location = New System.Drawing.Point(9, 173)
        Me.lblQuantityPerUnit.Name = "lblQuantityPerUnit"
        Me.lblQuantityPerUnit.Size = New System.Drawing.Size(121, 17)
        Me.lblQuantityPerUnit.TabIndex = 41
        Me.lblQuantityPerUnit.Text = "Qty Per Unit"
        '
        'txtReorderLevel
        '
        Me.txtReorderLevel.Location = New System.Drawing.Point(137, 193)
        Me.txtReorderLevel.Name = "txtReorderLevel"
        Me.txtReorderLevel.Size = New System.Drawing.Size(225, 21)
        Me.txtReorderLevel.TabIndex = 11
        '
        'lblReorderLevel
        '
        Me.lblReorderLevel.BackColor = System.Drawing.Color.Transparent
        Me.lblReorderLevel.Location = New System.Drawing.Point(9, 195)
        Me.lblReorderLevel.Name = "lblReorderLevel"
        Me.lblReorderLevel.Size = New System.Drawing.Size(121, 17)
        Me.lblReorderLevel.TabIndex = 42
        Me.lblReorderLevel.Text = "Reorder Level"
        '
        'cboSupplierID
        '
        Me.cboSupplierID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupplierID.Location = New System.Drawing.Point(137, 214)
        Me.cboSupplierID.Name = "cboSupplierID"
        Me.cboSupplierID.Size = New System.Drawing.Size(225, 21)
        Me.cboSupplierID.TabIndex = 13
        '
        'lblSupplierID
        '
        Me.lblSupplierID.BackColor = System.Drawing.Color.Transparent
        Me.lblSupplierID.Location = New System.Drawing.Point(9, 217)
        Me.lblSupplierID.Name = "lblSupplierID"
        Me.lblSupplierID.Size = New System.Drawing.Size(121, 17)
        Me.lblSupplierID.TabIndex = 43
        Me.lblSupplierID.Text = "Supplier"
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.Location = New System.Drawing.Point(137, 236)
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.Size = New System.Drawing.Size(225, 21)
        Me.txtUnitPrice.TabIndex = 15
        '
        'lblUnitPrice
        '
        Me.lblUnitPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblUnitPrice.Location = New System.Drawing.Point(9, 238)
        Me.lblUnitPrice.Name = "lblUnitPrice"
        Me.lblUnitPrice.Size = New System.Drawing.Size(121, 17)
        Me.lblUnitPrice.TabIndex = 44
        Me.lblUnitPrice.Text = "Unit Price"
        '
        'txtUnitsInStock
        '
        Me.txtUnitsInStock.Location = New System.Drawing.Point(137, 258)
        Me.txtUnitsInStock.Name = "txtUnitsInStock"
        Me.txtUnitsInStock.Size = New System.Drawing.Size(225, 21)
        Me.txtUnitsInStock.TabIndex = 17
        '
        'lblUnitsInStock
        '
        Me.lblUnitsInStock.BackColor = System.Drawing.Color.Transparent
        Me.lblUnitsInStock.Location = New System.Drawing.Point(9, 260)
        Me.lblUnitsInStock.Name = "lblUnitsInStock"
        Me.lblUnitsInStock.Size = New System.Drawing.Size(121, 17)
        Me.lblUnitsInStock.TabIndex = 45
        Me.lblUnitsInStock.Text = "# In Stock"
        '
        'txtUnitsOnOrder
        '
        Me.txtUnitsOnOrder.Location = New System.Drawing.Point(137, 279)
        Me.txtUnitsOnOrder.Name = "txtUnitsOnOrder"
        Me.txtUnitsOnOrder.Size = New System.Drawing.Size(225, 21)
        Me.txtUnitsOnOrder.TabIndex = 19
        '
        'lblUnitsOnOrder
        '
        Me.lblUnitsOnOrder.BackColor = System.Drawing.Color.Transparent
        Me.lblUnitsOnOrder.Location = New System.Drawing.Point(9, 282)
        Me.lblUnitsOnOrder.Name = "lblUnitsOnOrder"
        Me.lblUnitsOnOrder.Size = New System.Drawing.Size(121, 17)
        Me.lblUnitsOnOrder.TabIndex = 46
        Me.lblUnitsOnOrder.Text = "# On Order"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstCategoryID, Me.lblCategoryID, Me.chkDiscontinued, Me.txtProductID, Me.lblProductID, Me.txtProductName, Me.lblProductName, Me.txtQuantityPerUnit, Me.lblQuantityPerUnit, Me.txtReorderLevel, Me.lblReorderLevel, Me.cboSupplierID, Me.lblSupplierID, Me.txtUnitPrice, Me.lblUnitPrice, Me.txtUnitsInStock, Me.lblUnitsInStock, Me.txtUnitsOnOrder, Me.lblUnitsOnOrder})
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(392, 174)
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.TabStop = False
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'gd__OrderDetail
        '
        Me.gd__OrderDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.gd__OrderDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gd__OrderDetail.Name = "Me.gd__OrderDetail"
        Me.gd__OrderDetail.Size = New System.Drawing.Size(552, 116)
        Me.gd__OrderDetail.TabIndex = 21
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
        Me.tabGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabGrid.Size = New System.Drawing.Size(392, 174)
        Me.tabGrid.TabIndex = 20
        Me.tabGrid.Alignment = System.Windows.Forms.TabAlignment.Top
        '
        'Product
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ClientSize = New System.Drawing.Size(560, 531)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlMain, Me.splMain, Me.tabGrid})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Product"
        Me.Text = "2094"
        CType(Me.gd__OrderDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
