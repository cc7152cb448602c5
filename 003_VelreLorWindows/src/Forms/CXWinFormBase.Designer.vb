Namespace Forms

Partial Class CXWinFormBase

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            If Not (CQ Is Nothing) Then CQ.Dispose()
        End If

        MyBase.Dispose(disposing)

    End Sub

    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Protected WithEvents CQ As VelreLor.Windows.Forms.Search.CXQuickLaunch

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CQ = New VelreLor.Windows.Forms.Search.CXQuickLaunch
        Me.SuspendLayout()
        '
        'CQ
        '
        Me.CQ.BackColor = System.Drawing.SystemColors.Control
        Me.CQ.Dock = System.Windows.Forms.DockStyle.Top
        Me.CQ.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CQ.Location = New System.Drawing.Point(0, 0)
        Me.CQ.Name = "CQ"
        Me.CQ.Size = New System.Drawing.Size(440, 32)
        Me.CQ.TabIndex = 0
        '
        'CXWinFormBase
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(440, 293)
        Me.Controls.Add(CQ)
        Me.Name = "CXWinFormBase"
        Me.Text = "CXFormBase"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
