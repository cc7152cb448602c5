Namespace Forms.Design
Partial Class FormDesigner
    Inherits CXBaseForm


    Friend WithEvents PropertyGrid As System.Windows.Forms.PropertyGrid
    Friend WithEvents lblSelectedComponent As System.Windows.Forms.Label
    Friend WithEvents panel1 As System.Windows.Forms.Panel
    Friend WithEvents splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlViewHost As System.Windows.Forms.Panel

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
        Me.PropertyGrid = New System.Windows.Forms.PropertyGrid
        Me.lblSelectedComponent = New System.Windows.Forms.Label
        Me.panel1 = New System.Windows.Forms.Panel
        Me.splitter1 = New System.Windows.Forms.Splitter
        Me.pnlViewHost = New System.Windows.Forms.Panel
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PropertyGrid
        '
        Me.PropertyGrid.CommandsVisibleIfAvailable = True
        Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid.LargeButtons = False
        Me.PropertyGrid.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.PropertyGrid.Location = New System.Drawing.Point(0, 24)
        Me.PropertyGrid.Name = "PropertyGrid"
        Me.PropertyGrid.PropertySort = System.Windows.Forms.PropertySort.Alphabetical
        Me.PropertyGrid.Size = New System.Drawing.Size(224, 333)
        Me.PropertyGrid.TabIndex = 0
        Me.PropertyGrid.Text = "propertyGrid1"
        Me.PropertyGrid.ViewBackColor = System.Drawing.SystemColors.Window
        Me.PropertyGrid.ViewForeColor = System.Drawing.SystemColors.WindowText
        '
        'lblSelectedComponent
        '
        Me.lblSelectedComponent.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSelectedComponent.Location = New System.Drawing.Point(0, 0)
        Me.lblSelectedComponent.Name = "lblSelectedComponent"
        Me.lblSelectedComponent.Size = New System.Drawing.Size(224, 24)
        Me.lblSelectedComponent.TabIndex = 3
        Me.lblSelectedComponent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.PropertyGrid)
        Me.panel1.Controls.Add(Me.lblSelectedComponent)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.panel1.Location = New System.Drawing.Point(312, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(224, 357)
        Me.panel1.TabIndex = 3
        '
        'splitter1
        '
        Me.splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.splitter1.Location = New System.Drawing.Point(308, 0)
        Me.splitter1.Name = "splitter1"
        Me.splitter1.Size = New System.Drawing.Size(4, 357)
        Me.splitter1.TabIndex = 4
        Me.splitter1.TabStop = False
        '
        'pnlViewHost
        '
        Me.pnlViewHost.BackColor = System.Drawing.SystemColors.Window
        Me.pnlViewHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlViewHost.Location = New System.Drawing.Point(0, 0)
        Me.pnlViewHost.Name = "pnlViewHost"
        Me.pnlViewHost.Size = New System.Drawing.Size(308, 357)
        Me.pnlViewHost.TabIndex = 5
        '
        'frmDesign
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(536, 357)
        Me.Controls.Add(Me.pnlViewHost)
        Me.Controls.Add(Me.splitter1)
        Me.Controls.Add(Me.panel1)
        Me.Name = "frmDesign"
        Me.Text = "frmDesign"
        Me.panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
