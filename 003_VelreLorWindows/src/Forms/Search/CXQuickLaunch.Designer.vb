Namespace Forms.Search
Partial Class CXQuickLaunch
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents cm As System.Windows.Forms.ContextMenu
    Friend WithEvents im As System.Windows.Forms.ImageList

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            If Not (mctlValue1 Is Nothing) Then
                mctlValue1.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CXQuickLaunch))
        Me.im = New System.Windows.Forms.ImageList(Me.components)
        Me.cm = New System.Windows.Forms.ContextMenu
        '
        'im
        '
        Me.im.ImageSize = New System.Drawing.Size(16, 16)
        Me.im.ImageStream = CType(resources.GetObject("im.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.im.TransparentColor = System.Drawing.Color.Magenta
        '
        'CXQuickLaunch
        '
        Me.SetStyle(System.Windows.Forms.ControlStyles.ResizeRedraw Or System.Windows.Forms.ControlStyles.DoubleBuffer, True)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "CXQuickLaunch"
        Me.Size = New System.Drawing.Size(400, 32)

    End Sub

End Class
End Namespace
