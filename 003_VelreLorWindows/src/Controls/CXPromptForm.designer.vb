Namespace Controls
Partial Class CXPromptForm
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents spMain As System.Windows.Forms.Splitter

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.spMain = New System.Windows.Forms.Splitter
        Me.hp = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'txtSearch
        '
        Me.txtSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtSearch.Location = New System.Drawing.Point(0, 0)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(72, 21)
        Me.txtSearch.TabIndex = 0
        Me.txtSearch.Text = ""
        '
        'spMain
        '
        Me.spMain.Location = New System.Drawing.Point(72, 0)
        Me.spMain.Name = "spMain"
        Me.spMain.Size = New System.Drawing.Size(6, 24)
        Me.spMain.TabIndex = 1
        Me.spMain.TabStop = False
        '
        'CXPromptForm
        '
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Controls.Add(Me.spMain)
        Me.Controls.Add(Me.txtSearch)
        Me.Name = "CXPromptForm"
        Me.hp.SetShowHelp(Me, False)
        Me.Size = New System.Drawing.Size(328, 24)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents hp As System.Windows.Forms.HelpProvider
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox

End Class
End Namespace
