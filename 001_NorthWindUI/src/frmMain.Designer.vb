Partial Class frmMain

    Friend WithEvents imlSW As System.Windows.Forms.ImageList
	Friend WithEvents sbMain As DevExpress.XtraBars.Bar
	Friend WithEvents barStatusItem As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents imlToolbar As System.Windows.Forms.ImageList
	Friend WithEvents menuManager As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Friend WithEvents DockableWindow1 As DevExpress.XtraBars.BarDockWindow
    Friend WithEvents mnuMain As DevExpress.XtraBars.Bar
    Friend WithEvents tvSW As Switchboard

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
	<DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tvSW = New NorthWindUI.Switchboard()
        Me.imlSW = New System.Windows.Forms.ImageList(Me.components)
        Me.sbMain = New DevExpress.XtraBars.Bar()
        Me.barStatusItem = New DevExpress.XtraBars.BarStaticItem()
        Me.imlToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.menuManager = New DevExpress.XtraBars.BarManager()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.mnuMain = New DevExpress.XtraBars.Bar()
        Me.DockableWindow1 = New DevExpress.XtraBars.BarDockWindow()
        CType(Me.menuManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockableWindow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlSW
        '
        Me.imlSW.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imlSW.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlSW.TransparentColor = System.Drawing.Color.Transparent
        '
        'tvSW
        '
        Me.tvSW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSW.ImageList = Me.imlSW
        Me.tvSW.Location = New System.Drawing.Point(0, 39)
        Me.tvSW.Name = "tvSW"
        Me.tvSW.Size = New System.Drawing.Size(175, 290)
        '
        'mnuMain
        '
        Me.mnuMain.BarName = "tbMenu"
        Me.mnuMain.DockCol = 0
        Me.mnuMain.DockRow = 0
        Me.mnuMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.mnuMain.Text = "Standard"
        Me.mnuMain.OptionsBar.MultiLine = True
        Me.mnuMain.OptionsBar.UseWholeRow = True
        '
        'menuManager
        '
        Me.menuManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barStatusItem})
        Me.menuManager.Form = Me
        Me.menuManager.MainMenu = Me.mnuMain
        Me.menuManager.Images = Me.imlToolbar
        Me.menuManager.MaxItemId = 3
        Me.menuManager.Categories.AddRange(New DevExpress.XtraBars.BarManagerCategory() {New DevExpress.XtraBars.BarManagerCategory("Menu", New System.Guid("c72cc3b3-5c3f-4ec6-b896-04653b570656")), New DevExpress.XtraBars.BarManagerCategory("Command", New System.Guid("{F279468D-756F-4982-BF43-C7D0BCDDEEB3}")), New DevExpress.XtraBars.BarManagerCategory("Edit", New System.Guid("{956BD9EF-56E8-48e5-9031-0A3C190E870C}")), New DevExpress.XtraBars.BarManagerCategory("Main", New System.Guid("{27456453-31DD-49c4-9FAB-455D7E74063C}"))})
        Me.menuManager.Controller = Me.BarAndDockingController1
        Me.menuManager.DockControls.Add(Me.barDockControlTop)
        Me.menuManager.DockControls.Add(Me.barDockControlBottom)
        Me.menuManager.DockControls.Add(Me.barDockControlLeft)
        Me.menuManager.DockControls.Add(Me.barDockControlRight)
        Me.menuManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.mnuMain, Me.sbMain})
        Me.menuManager.StatusBar = Me.sbMain
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.tvSW)
        Me.DockableWindow1.Location = New System.Drawing.Point(1, 27)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Size = New System.Drawing.Size(435, 162)
        Me.DockableWindow1.TabIndex = 0
        Me.DockableWindow1.DockCaption = "Switchboard"
        Me.DockableWindow1.DockCol = 0
        Me.DockableWindow1.DockedBorderColor = System.Drawing.SystemColors.ControlDark
        Me.DockableWindow1.DockRow = 0
        Me.DockableWindow1.DockStyle = DevExpress.XtraBars.BarDockStyle.Left
        Me.DockableWindow1.FloatLocation = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Manager = Me.menuManager
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.AppearancesDocking.FloatSite.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.BarAndDockingController1.AppearancesDocking.FloatSite.Options.UseForeColor = True
        Me.BarAndDockingController1.PaintStyleName = "Office2003"
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
        '
        'sbMain
        '
        Me.sbMain.BarName = "StatusBar"
        Me.sbMain.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.sbMain.DockCol = 0
        Me.sbMain.DockRow = 0
        Me.sbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.sbMain.FloatLocation = New System.Drawing.Point(59, 506)
        Me.sbMain.FloatSize = New System.Drawing.Size(44, 26)
        Me.sbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barStatusItem)})
        Me.sbMain.OptionsBar.AllowQuickCustomization = False
        Me.sbMain.OptionsBar.DrawDragBorder = False
        Me.sbMain.OptionsBar.DrawSizeGrip = True
        Me.sbMain.OptionsBar.RotateWhenVertical = False
        Me.sbMain.OptionsBar.UseWholeRow = True
        Me.sbMain.Text = "StatusBar"
        '
        'barStatusItem
        '
        Me.barStatusItem.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.barStatusItem.CategoryGuid = New System.Guid("2827f321-90e1-4a0d-9bfa-bef5134ad8db")
        Me.barStatusItem.Id = 21
        Me.barStatusItem.Name = "barStatusItem"
        Me.barStatusItem.TextAlignment = System.Drawing.StringAlignment.Near
        Me.barStatusItem.Width = 522
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(526, 345)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.barDockControlLeft, Me.barDockControlRight, Me.barDockControlBottom, Me.barDockControlTop})
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.Text = "frmMain"
        CType(Me.menuManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockableWindow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

	End Sub

End Class
