Partial Class frmMain
    Inherits VelreLor.Windows.Forms.MdiHost.CXMdiMain

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents imlSW As System.Windows.Forms.ImageList
    Friend WithEvents tvSW As NorthWindUI.Switchboard
    Friend WithEvents sbMain As Janus.Windows.UI.StatusBar.UIStatusBar
    Friend WithEvents tbMain As ToolbarEx
    Friend WithEvents jsMain As Janus.Windows.UI.CommandBars.UICommandManager
    Friend WithEvents mnuMain As Janus.Windows.UI.CommandBars.UICommandBar
    Friend WithEvents TopRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents BottomRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents LeftRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents RightRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents udMain As Janus.Windows.UI.Dock.UIPanelManager
    Friend WithEvents WindowDockingArea1 As Janus.Windows.UI.Dock.UIPanel
    Friend WithEvents DockableWindow1 As Janus.Windows.UI.Dock.UIPanelInnerContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tvSW = New NorthWindUI.Switchboard
        Me.imlSW = New System.Windows.Forms.ImageList(Me.components)
        Me.sbMain = New Janus.Windows.UI.StatusBar.UIStatusBar
        Dim statusBarPanel1 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel
        Dim statusBarPanel2 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel
        Dim statusBarPanel3 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel
        Dim statusBarPanel4 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel
        Me.jsMain = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Dim uiCommandCategory1 As Janus.Windows.UI.CommandBars.UICommandCategory = New Janus.Windows.UI.CommandBars.UICommandCategory
        Dim uiCommandCategory2 As Janus.Windows.UI.CommandBars.UICommandCategory = New Janus.Windows.UI.CommandBars.UICommandCategory
        Dim uiCommandCategory3 As Janus.Windows.UI.CommandBars.UICommandCategory = New Janus.Windows.UI.CommandBars.UICommandCategory
        Dim uiCommandCategory4 As Janus.Windows.UI.CommandBars.UICommandCategory = New Janus.Windows.UI.CommandBars.UICommandCategory
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.mnuMain = New Janus.Windows.UI.CommandBars.UICommandBar
        Me.udMain = New Janus.Windows.UI.Dock.UIPanelManager(Me.components)
        Me.DockableWindow1 = New Janus.Windows.UI.Dock.UIPanelInnerContainer
        Me.WindowDockingArea1 = New Janus.Windows.UI.Dock.UIPanel
        CType(Me.jsMain.EditContextMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.jsMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuMain, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'jsMain
        '
        uiCommandCategory1.CategoryName = "Main"
        uiCommandCategory2.CategoryName = "Edit"
        uiCommandCategory3.CategoryName = "Command"
        uiCommandCategory4.CategoryName = "Menu"
        '
        'mnuMain
        '
        Me.mnuMain.CommandBarType = Janus.Windows.UI.CommandBars.CommandBarType.Menu
        Me.mnuMain.CommandManager = Me.jsMain
        Me.mnuMain.Key = "tbMenu"
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "tbMenu"
        Me.mnuMain.RowIndex = 0
        Me.mnuMain.Size = New System.Drawing.Size(576, 24)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "Menu"
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandBars.AddRange(New Janus.Windows.UI.CommandBars.UICommandBar() {Me.mnuMain})
        Me.TopRebar1.CommandManager = Me.jsMain
        Me.TopRebar1.Controls.Add(Me.mnuMain)
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(584, 50)
        Me.TopRebar1.TabIndex = 0
        '
        'jsMain
        '
        Me.jsMain.Categories.AddRange(New Janus.Windows.UI.CommandBars.UICommandCategory() {uiCommandCategory1, uiCommandCategory2, uiCommandCategory3, uiCommandCategory4})
        Me.jsMain.CommandBars.AddRange(New Janus.Windows.UI.CommandBars.UICommandBar() {Me.mnuMain})
        Me.jsMain.ContainerControl = Me
        Me.jsMain.DaysForInfrequency = 5
        Me.jsMain.Id = New System.Guid("a954a9b9-f7a5-4b1d-b682-7a2f90c2b978")
        Me.jsMain.BottomRebar = Me.BottomRebar1
        Me.jsMain.LeftRebar = Me.LeftRebar1
        Me.jsMain.RightRebar = Me.RightRebar1
        Me.jsMain.TopRebar = Me.TopRebar1
        '
        'udMain
        '
        Me.udMain.ContainerControl = Me
        Me.udMain.DefaultPanelSettings.InnerAreaStyle = Janus.Windows.UI.Dock.PanelInnerAreaStyle.VerticalGradient
        Me.udMain.DefaultPanelSettings.TabStateStyles.FormatStyle.FontBold = Janus.Windows.UI.TriState.True
        Me.udMain.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Dropdown
        Me.udMain.UseThemes = True
        Me.WindowDockingArea1.Id = New System.Guid("df54bf17-2d30-4429-a6d8-0fb35859b88c")
        Me.udMain.Panels.Add(Me.WindowDockingArea1)
        Me.udMain.BeginPanelInfo()
        Me.udMain.AddDockPanelInfo(New System.Guid("df54bf17-2d30-4429-a6d8-0fb35859b88c"), Janus.Windows.UI.Dock.PanelDockStyle.Left, New System.Drawing.Size(141, 456), True)
        Me.udMain.EndPanelInfo()
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.CaptionDisplayMode = Janus.Windows.UI.Dock.PanelCaptionDisplayMode.ActiveCaptionStyle
        Me.WindowDockingArea1.CloseButtonVisible = Janus.Windows.UI.InheritableBoolean.[False]
        Me.WindowDockingArea1.ImageIndex = 15
        Me.WindowDockingArea1.InnerContainer = Me.DockableWindow1
        Me.WindowDockingArea1.Location = New System.Drawing.Point(203, 269)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Size = New System.Drawing.Size(437, 190)
        Me.WindowDockingArea1.Text = "Switchboard"
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.tvSW)
        Me.DockableWindow1.Location = New System.Drawing.Point(1, 27)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Size = New System.Drawing.Size(435, 162)
        Me.DockableWindow1.TabIndex = 0
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandManager = Me.jsMain
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(584, 50)
        Me.TopRebar1.TabIndex = 0
        '
        'BottomRebar1
        '
        Me.BottomRebar1.CommandManager = Me.jsMain
        Me.BottomRebar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 0)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.TabIndex = 0
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.jsMain
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.TabIndex = 0
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.jsMain
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(0, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.TabIndex = 0
        '
        'sbMain
        '
        Me.sbMain.Location = New System.Drawing.Point(0, 353)
        Me.sbMain.Name = "sbMain"
        statusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        statusBarPanel1.Key = "CharPosition"
        statusBarPanel1.ProgressBarValue = 0
        statusBarPanel1.Width = 458
        statusBarPanel2.Key = "NumLock"
        statusBarPanel2.PanelType = Janus.Windows.UI.StatusBar.StatusBarPanelType.KeyState
        statusBarPanel2.ProgressBarValue = 0
        statusBarPanel2.ToggleKeyValue = Janus.Windows.UI.StatusBar.ToggleKeyValue.NumLock
        statusBarPanel2.Width = 33
        statusBarPanel3.Key = "CapsLock"
        statusBarPanel3.PanelType = Janus.Windows.UI.StatusBar.StatusBarPanelType.KeyState
        statusBarPanel3.ProgressBarValue = 0
        statusBarPanel3.Width = 35
        statusBarPanel4.Key = ""
        statusBarPanel4.PanelType = Janus.Windows.UI.StatusBar.StatusBarPanelType.KeyState
        statusBarPanel4.ProgressBarValue = 0
        statusBarPanel4.ToggleKeyValue = Janus.Windows.UI.StatusBar.ToggleKeyValue.ScrollLock
        statusBarPanel4.Width = 31
        Me.sbMain.Panels.AddRange(New Janus.Windows.UI.StatusBar.UIStatusBarPanel() {statusBarPanel1, statusBarPanel2, statusBarPanel3, statusBarPanel4})
        Me.sbMain.Size = New System.Drawing.Size(584, 20)
        Me.sbMain.TabIndex = 2
        Me.sbMain.Text = "sbMain"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(526, 345)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TopRebar1, Me.sbMain})
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.Text = "frmMain"
        CType(Me.jsMain.EditContextMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.jsMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
