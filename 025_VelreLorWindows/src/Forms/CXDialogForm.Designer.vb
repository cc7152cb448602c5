Namespace Forms

Partial Class CXDialogForm

#Region " UI - Deklarationen "

    Protected WithEvents cmdFirst As System.Windows.Forms.Button
    Friend WithEvents im As System.Windows.Forms.ImageList
    Protected WithEvents cmdLast As System.Windows.Forms.Button
    Protected WithEvents cmdNext As System.Windows.Forms.Button
    Protected WithEvents Panel1 As System.Windows.Forms.Panel
    Protected WithEvents cmdPrev As System.Windows.Forms.Button
    Protected WithEvents cmdApply As System.Windows.Forms.Button
    Protected WithEvents cmdCancel As System.Windows.Forms.Button
    Protected WithEvents cmdOK As System.Windows.Forms.Button

#End Region

    ' Das Formular überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CXDialogForm))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdLast = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdFirst = New System.Windows.Forms.Button
        Me.cmdPrev = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.im = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkIsDirty
        '
        Me.chkIsDirty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsDirty.Visible = True
        '
        'CQ
        '
        Me.CQ.Size = New System.Drawing.Size(416, 32)
        Me.CQ.Visible = True
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdLast, Me.cmdNext, Me.cmdFirst, Me.cmdPrev, Me.cmdApply, Me.cmdCancel, Me.cmdOK})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 327)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(416, 48)
        Me.Panel1.TabIndex = 1000
        '
        'cmdLast
        '
        Me.cmdLast.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLast.Image = CType(resources.GetObject("cmdLast.Image"), System.Drawing.Bitmap)
        Me.cmdLast.ImageIndex = 3
        Me.cmdLast.ImageList = Me.im
        Me.cmdLast.Location = New System.Drawing.Point(288, 8)
        Me.cmdLast.Name = "cmdLast"
        Me.cmdLast.Size = New System.Drawing.Size(24, 24)
        Me.cmdLast.TabIndex = 1007
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"), System.Drawing.Bitmap)
        Me.cmdNext.ImageIndex = 2
        Me.cmdNext.ImageList = Me.im
        Me.cmdNext.Location = New System.Drawing.Point(256, 8)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(24, 24)
        Me.cmdNext.TabIndex = 1006
        '
        'cmdFirst
        '
        Me.cmdFirst.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFirst.Image = CType(resources.GetObject("cmdFirst.Image"), System.Drawing.Bitmap)
        Me.cmdFirst.ImageIndex = 0
        Me.cmdFirst.ImageList = Me.im
        Me.cmdFirst.Location = New System.Drawing.Point(192, 8)
        Me.cmdFirst.Name = "cmdFirst"
        Me.cmdFirst.Size = New System.Drawing.Size(24, 24)
        Me.cmdFirst.TabIndex = 1005
        '
        'cmdPrev
        '
        Me.cmdPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrev.Image = CType(resources.GetObject("cmdPrev.Image"), System.Drawing.Bitmap)
        Me.cmdPrev.ImageIndex = 1
        Me.cmdPrev.ImageList = Me.im
        Me.cmdPrev.Location = New System.Drawing.Point(224, 8)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(24, 24)
        Me.cmdPrev.TabIndex = 1004
        '
        'cmdApply
        '
        Me.cmdApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdApply.Enabled = False
        Me.cmdApply.Location = New System.Drawing.Point(328, 8)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.TabIndex = 1003
        Me.cmdApply.Text = "&Apply"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(96, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 1002
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Enabled = False
        Me.cmdOK.Location = New System.Drawing.Point(8, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 1001
        Me.cmdOK.Text = "&OK"
        '
        'im
        '
        Me.im.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.im.ImageSize = New System.Drawing.Size(16, 16)
        Me.im.ImageStream = CType(resources.GetObject("im.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.im.TransparentColor = System.Drawing.Color.Magenta
        '
        'CXDialogForm
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(416, 375)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkIsDirty, Me.CQ, Me.Panel1})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CXDialogForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CXDialogForm"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
