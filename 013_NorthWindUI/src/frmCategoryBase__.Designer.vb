Partial Class frmCategoryBase__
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.splMain = New System.Windows.Forms.Splitter
        Me.txtCategoryID = New System.Windows.Forms.TextBox
        Me.lblCategoryID = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtCategoryName = New System.Windows.Forms.TextBox
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.picPicture_ = New VelreLor.Windows.Controls.CXPicture
        Me.lblPicture_ = New System.Windows.Forms.Label
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.gd__Product = New DataGrid
        Me.tp__Product = New System.Windows.Forms.TabPage
        Me.tabGrid = New System.Windows.Forms.TabControl
        CType(Me.gd__Product, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'txtCategoryID
        '
        Me.txtCategoryID.Location = New System.Drawing.Point(138, 10)
        Me.txtCategoryID.Name = "txtCategoryID"
        Me.txtCategoryID.Size = New System.Drawing.Size(225, 21)
        Me.txtCategoryID.TabIndex = 2
        '
        'lblCategoryID
        '
        Me.lblCategoryID.BackColor = System.Drawing.Color.Transparent
        Me.lblCategoryID.Location = New System.Drawing.Point(10, 12)
        Me.lblCategoryID.Name = "lblCategoryID"
        Me.lblCategoryID.Size = New System.Drawing.Size(121, 17)
        Me.lblCategoryID.TabIndex = 1
        Me.lblCategoryID.Text = "Category ID"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(138, 32)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(225, 21)
        Me.txtDescription.TabIndex = 4
        Me.txtDescription.Multiline = True
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Location = New System.Drawing.Point(10, 34)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(121, 17)
        Me.lblDescription.TabIndex = 3
        Me.lblDescription.Text = "Description"
        '
        'txtCategoryName
        '
        Me.txtCategoryName.Location = New System.Drawing.Point(138, 53)
        Me.txtCategoryName.Name = "txtCategoryName"
        Me.txtCategoryName.Size = New System.Drawing.Size(225, 21)
        Me.txtCategoryName.TabIndex = 6
        '
        'lblCategoryName
        '
        Me.lblCategoryName.BackColor = System.Drawing.Color.Transparent
        Me.lblCategoryName.Location = New System.Drawing.Point(10, 56)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(121, 17)
        Me.lblCategoryName.TabIndex = 5
        Me.lblCategoryName.Text = "CategoryName"
        '
        'picPicture_
        '
        Me.picPicture_.Location = New System.Drawing.Point(138, 75)
        Me.picPicture_.Name = "picPicture_"
        Me.picPicture_.Size = New System.Drawing.Size(225, 21)
        Me.picPicture_.TabIndex = 8
        '
        'lblPicture_
        '
        Me.lblPicture_.BackColor = System.Drawing.Color.Transparent
        Me.lblPicture_.Location = New System.Drawing.Point(10, 77)
        Me.lblPicture_.Name = "lblPicture_"
        Me.lblPicture_.Size = New System.Drawing.Size(121, 17)
        Me.lblPicture_.TabIndex = 7
        Me.lblPicture_.Text = "Picture"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtCategoryID, Me.lblCategoryID, Me.txtDescription, Me.lblDescription, Me.txtCategoryName, Me.lblCategoryName, Me.picPicture_, Me.lblPicture_})
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(392, 264)
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.TabStop = False
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Top
        '
        'Me.gd__Product
        '
        gd__Product.Cursor = System.Windows.Forms.Cursors.Default
        gd__Product.Dock = System.Windows.Forms.DockStyle.Fill
        gd__Product.Name = "Me.gd__Product"
        gd__Product.Size = New System.Drawing.Size(552, 116)
        gd__Product.TabIndex = 10
        '
        'tp__Product
        '
        tp__Product.Controls.AddRange(New System.Windows.Forms.Control() {Me.gd__Product})
        tp__Product.Location = New System.Drawing.Point(0, 0)
        tp__Product.Name = "tp__Product"
        tp__Product.Size = New System.Drawing.Size(392, 264)
        Me.tp__Product.TabIndex = 0
        Me.tp__Product.Text = "Products"
        Me.tp__Product.AutoScroll = True
        '
        'tabGrid
        '
        tabGrid.Controls.AddRange(New System.Windows.Forms.Control() {Me.tp__Product})
        tabGrid.Location = New System.Drawing.Point(0, 0)
        tabGrid.Name = "tabGrid"
        tabGrid.SelectedIndex = 0
        tabGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGrid.Size = New System.Drawing.Size(392, 264)
        Me.tabGrid.TabIndex = 9
        Me.tabGrid.Alignment = System.Windows.Forms.TabAlignment.Bottom

        '
        'Category
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ClientSize = New System.Drawing.Size(560, 421)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabGrid, Me.splMain, Me.pnlMain})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Category"
        Me.Text = "2043"
        CType(Me.gd__Product, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    ' These main form variables should be declared in __Form 
    ' since user never changes the __Form
    Protected Friend WithEvents splMain As System.Windows.Forms.Splitter
    Protected Friend WithEvents txtCategoryID As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblCategoryID As System.Windows.Forms.Label
    Protected Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblDescription As System.Windows.Forms.Label
    Protected Friend WithEvents txtCategoryName As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Protected Friend WithEvents picPicture_ As VelreLor.Windows.Controls.CXPicture
    Protected Friend WithEvents lblPicture_ As System.Windows.Forms.Label
    Protected Friend WithEvents pnlMain As System.Windows.Forms.Panel

    Protected Friend WithEvents tp__Product As System.Windows.Forms.TabPage
    Protected Friend WithEvents gd__Product As DataGrid
    Protected Friend WithEvents tabGrid As System.Windows.Forms.TabControl

End Class
