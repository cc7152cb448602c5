Namespace Forms
Partial Public Class CXDataForm
    Inherits CXWinFormBase
    Implements IMasterDetailForm


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected WithEvents chkIsDirty As System.Windows.Forms.CheckBox
    Protected Friend WithEvents ErrorPrvd As System.Windows.Forms.ErrorProvider

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required method for Designer support - do not modify
    'the contents of this method with the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ErrorPrvd = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.chkIsDirty = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'ErrorPrvd
        '
        Me.ErrorPrvd.ContainerControl = Me
        '
        'chkIsDirty
        '
        Me.chkIsDirty.Enabled = False
        Me.chkIsDirty.Location = New System.Drawing.Point(-100, -100)
        Me.chkIsDirty.Name = "chkIsDirty"
        Me.chkIsDirty.Size = New System.Drawing.Size(1, 1)
        Me.chkIsDirty.TabIndex = 1
        '
        'CXDataForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(544, 194)
        Me.Controls.Add(Me.chkIsDirty)
        Me.Name = "CXDataForm"
        Me.Text = "CXMdiChildForm"
        Me.Controls.SetChildIndex(Me.chkIsDirty, 0)
        Me.ResumeLayout(False)

    End Sub 'InitializeComponent

End Class
End Namespace
