Namespace Forms.Search
Partial Public Class CXSearchForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CXSearchForm))
        Me.tbMain = New System.Windows.Forms.ToolBar()
        Me.tbbNew = New System.Windows.Forms.ToolBarButton()
        Me.tbbBar0 = New System.Windows.Forms.ToolBarButton()
        Me.tbbOpen = New System.Windows.Forms.ToolBarButton()
        Me.tbbBar1 = New System.Windows.Forms.ToolBarButton()
        Me.tbbSave = New System.Windows.Forms.ToolBarButton()
        Me.imlToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.tbPages = New System.Windows.Forms.ToolBar()
        Me.tbbCriteria = New System.Windows.Forms.ToolBarButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbMain
        '
        Me.tbMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbNew, Me.tbbBar0, Me.tbbOpen, Me.tbbBar1, Me.tbbSave})
        Me.tbMain.Divider = False
        Me.tbMain.DropDownArrows = True
        Me.tbMain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMain.ImageList = Me.imlToolbar
        Me.tbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.ShowToolTips = True
        Me.tbMain.Size = New System.Drawing.Size(504, 40)
        Me.tbMain.TabIndex = 10005
        '
        'tbbNew
        '
        Me.tbbNew.ImageIndex = 0
        Me.tbbNew.Text = "New Filter"
        '
        'tbbBar0
        '
        Me.tbbBar0.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbOpen
        '
        Me.tbbOpen.ImageIndex = 1
        Me.tbbOpen.Text = "Open Saved Filter"
        '
        'tbbBar1
        '
        Me.tbbBar1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbSave
        '
        Me.tbbSave.ImageIndex = 3
        Me.tbbSave.Text = "Save Filter"
        '
        'imlToolbar
        '
        Me.imlToolbar.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlToolbar.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlToolbar.ImageStream = CType(resources.GetObject("imlToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolbar.TransparentColor = System.Drawing.Color.Magenta
        '
        'pnlMain
        '
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 40)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(504, 277)
        Me.pnlMain.TabIndex = 0
        '
        'tbPages
        '
        Me.tbPages.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbPages.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbCriteria})
        Me.tbPages.Divider = False
        Me.tbPages.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tbPages.DropDownArrows = True
        Me.tbPages.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbPages.ImageList = Me.imlToolbar
        Me.tbPages.Location = New System.Drawing.Point(0, 317)
        Me.tbPages.Name = "tbPages"
        Me.tbPages.ShowToolTips = True
        Me.tbPages.Size = New System.Drawing.Size(504, 26)
        Me.tbPages.TabIndex = 10000
        Me.tbPages.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'tbbCriteria
        '
        Me.tbbCriteria.ImageIndex = 2
        Me.tbbCriteria.Pushed = True
        Me.tbbCriteria.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbCriteria.Text = "Filters"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 343)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(504, 40)
        Me.Panel1.TabIndex = 10001
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(408, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 24)
        Me.cmdCancel.TabIndex = 10003
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(304, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 10002
        Me.cmdOK.Text = "&OK"
        '
        'CXSearchForm
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(504, 383)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.tbPages)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tbMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CXSearchForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSearch"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tbMain As System.Windows.Forms.ToolBar
    Friend WithEvents imlToolbar As System.Windows.Forms.ImageList
    Friend WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbBar0 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents tbPages As System.Windows.Forms.ToolBar
    Friend WithEvents tbbCriteria As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbBar1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button

#End Region

End Class
End Namespace
