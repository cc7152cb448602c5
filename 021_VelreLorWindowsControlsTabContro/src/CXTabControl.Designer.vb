Partial Public Class CXTabControl
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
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
        Me.Panel1 = New VelreLor.Windows.Controls.TabControl.CXTabControl.HostPage
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(248, 152)
        Me.Panel1.TabIndex = 0
        '
        'CXTabControl
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1})
        Me.Name = "CXTabControl"
        Me.Size = New System.Drawing.Size(248, 208)
        Me.ResumeLayout(False)

    End Sub

    Protected Panel1 As VelreLor.Windows.Controls.TabControl.CXTabControl.HostPage

End Class
