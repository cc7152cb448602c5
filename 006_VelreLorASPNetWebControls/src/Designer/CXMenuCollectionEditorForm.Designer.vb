Imports System
Imports System.Windows.Forms

Namespace Designer

	Partial Class CXMenuCollectionEditorForm
		Inherits System.Windows.Forms.Form

		Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
			If disposing Then
				If Not (components Is Nothing) Then
					components.Dispose()
				End If
			End If
			MyBase.Dispose(disposing)
		End Sub

		Friend WithEvents button5 As System.Windows.Forms.Button
		Friend WithEvents button4 As System.Windows.Forms.Button
		Friend WithEvents button3 As System.Windows.Forms.Button
		Friend WithEvents button2 As System.Windows.Forms.Button
		Friend WithEvents button1 As System.Windows.Forms.Button
		Friend WithEvents propertyGrid1 As System.Windows.Forms.PropertyGrid
		Friend WithEvents treeView1 As System.Windows.Forms.TreeView

		Private components As System.ComponentModel.IContainer

		'NOTE: The following procedure is required by the Windows Form Designer
		'It can be modified using the Windows Form Designer.  
		'Do not modify it using the code editor.
		<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
			Me.button5 = New System.Windows.Forms.Button
			Me.button4 = New System.Windows.Forms.Button
			Me.button3 = New System.Windows.Forms.Button
			Me.button2 = New System.Windows.Forms.Button
			Me.button1 = New System.Windows.Forms.Button
			Me.propertyGrid1 = New System.Windows.Forms.PropertyGrid
			Me.treeView1 = New System.Windows.Forms.TreeView
			Me.SuspendLayout()
			'
			'button5
			'
			Me.button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
			Me.button5.Location = New System.Drawing.Point(192, 336)
			Me.button5.Name = "button5"
			Me.button5.Size = New System.Drawing.Size(90, 21)
			Me.button5.TabIndex = 13
			Me.button5.Text = "Cancel"
			'
			'button4
			'
			Me.button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
			Me.button4.Location = New System.Drawing.Point(80, 336)
			Me.button4.Name = "button4"
			Me.button4.Size = New System.Drawing.Size(90, 21)
			Me.button4.TabIndex = 12
			Me.button4.Text = "OK"
			'
			'button3
			'
			Me.button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
			Me.button3.Location = New System.Drawing.Point(128, 304)
			Me.button3.Name = "button3"
			Me.button3.Size = New System.Drawing.Size(90, 21)
			Me.button3.TabIndex = 11
			Me.button3.Text = "Add Child"
			'
			'button2
			'
			Me.button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
			Me.button2.Location = New System.Drawing.Point(232, 304)
			Me.button2.Name = "button2"
			Me.button2.Size = New System.Drawing.Size(90, 21)
			Me.button2.TabIndex = 10
			Me.button2.Text = "Remove"
			'
			'button1
			'
			Me.button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
			Me.button1.Location = New System.Drawing.Point(24, 304)
			Me.button1.Name = "button1"
			Me.button1.Size = New System.Drawing.Size(90, 21)
			Me.button1.TabIndex = 9
			Me.button1.Text = "Add"
			'
			'propertyGrid1
			'
			Me.propertyGrid1.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right)
			Me.propertyGrid1.CommandsVisibleIfAvailable = True
			Me.propertyGrid1.LargeButtons = False
			Me.propertyGrid1.LineColor = System.Drawing.SystemColors.ScrollBar
			Me.propertyGrid1.Location = New System.Drawing.Point(336, 8)
			Me.propertyGrid1.Name = "propertyGrid1"
			Me.propertyGrid1.Size = New System.Drawing.Size(320, 352)
			Me.propertyGrid1.TabIndex = 8
			Me.propertyGrid1.Text = "propertyGrid1"
			Me.propertyGrid1.ViewBackColor = System.Drawing.SystemColors.Window
			Me.propertyGrid1.ViewForeColor = System.Drawing.SystemColors.WindowText
			'
			'treeView1
			'
			Me.treeView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
			Me.treeView1.ImageIndex = -1
			Me.treeView1.Location = New System.Drawing.Point(8, 8)
			Me.treeView1.Name = "treeView1"
			Me.treeView1.SelectedImageIndex = -1
			Me.treeView1.Size = New System.Drawing.Size(317, 291)
			Me.treeView1.TabIndex = 7
			'
			'CXMenuCollectionEditorForm
			'
			Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
			Me.ClientSize = New System.Drawing.Size(664, 365)
			Me.Controls.Add(Me.button5)
			Me.Controls.Add(Me.button4)
			Me.Controls.Add(Me.button3)
			Me.Controls.Add(Me.button2)
			Me.Controls.Add(Me.button1)
			Me.Controls.Add(Me.propertyGrid1)
			Me.Controls.Add(Me.treeView1)
			Me.Name = "CXMenuCollectionEditorForm"
			Me.Text = "CXMenuCollectionEditorForm"
			Me.ResumeLayout(False)

		End Sub

	End Class

End Namespace
