Partial Public Class frmOrderDetailSNBase__
  Inherits VelreLor.Windows.Forms.CXDialogForm

#Region "Fields and Constants"
#Region " Windows Form Designer generated code "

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

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.txtSerialNumber = New DevExpress.XtraEditors.TextEdit
    Me.lblSerialNumber = New System.Windows.Forms.Label
    Me.txtProductID = New DevExpress.XtraEditors.TextEdit
    Me.lblProductID = New System.Windows.Forms.Label
    Me.txtOrderID = New DevExpress.XtraEditors.TextEdit
    Me.lblOrderID = New System.Windows.Forms.Label
    Me.pnlMain = New System.Windows.Forms.Panel
    Me.SuspendLayout()
    '
    'txtSerialNumber
    '
    Me.txtSerialNumber.Location = New System.Drawing.Point(138, 10)
    Me.txtSerialNumber.Name = "txtSerialNumber"
    Me.txtSerialNumber.Size = New System.Drawing.Size(225, 21)
    Me.txtSerialNumber.TabIndex = 2
    '
    'lblSerialNumber
    '
    Me.lblSerialNumber.BackColor = System.Drawing.Color.Transparent
    Me.lblSerialNumber.Location = New System.Drawing.Point(10, 12)
    Me.lblSerialNumber.Name = "lblSerialNumber"
    Me.lblSerialNumber.Size = New System.Drawing.Size(121, 17)
    Me.lblSerialNumber.TabIndex = 1
    Me.lblSerialNumber.Text = "SerialNumber"
    '
    'txtProductID
    '
    Me.txtProductID.Location = New System.Drawing.Point(138, 32)
    Me.txtProductID.Name = "txtProductID"
    Me.txtProductID.Size = New System.Drawing.Size(225, 21)
    Me.txtProductID.TabIndex = 4
    '
    'lblProductID
    '
    Me.lblProductID.BackColor = System.Drawing.Color.Transparent
    Me.lblProductID.Location = New System.Drawing.Point(10, 34)
    Me.lblProductID.Name = "lblProductID"
    Me.lblProductID.Size = New System.Drawing.Size(121, 17)
    Me.lblProductID.TabIndex = 3
    Me.lblProductID.Text = "ProductID"
    '
    'txtOrderID
    '
    Me.txtOrderID.Location = New System.Drawing.Point(138, 53)
    Me.txtOrderID.Name = "txtOrderID"
    Me.txtOrderID.Size = New System.Drawing.Size(225, 21)
    Me.txtOrderID.TabIndex = 6
    '
    'lblOrderID
    '
    Me.lblOrderID.BackColor = System.Drawing.Color.Transparent
    Me.lblOrderID.Location = New System.Drawing.Point(10, 56)
    Me.lblOrderID.Name = "lblOrderID"
    Me.lblOrderID.Size = New System.Drawing.Size(121, 17)
    Me.lblOrderID.TabIndex = 5
    Me.lblOrderID.Text = "OrderID"
    '
    'pnlMain
    '
    Me.pnlMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtSerialNumber, Me.lblSerialNumber, Me.txtProductID, Me.lblProductID, Me.txtOrderID, Me.lblOrderID})
    Me.pnlMain.Location = New System.Drawing.Point(0, 0)
    Me.pnlMain.Name = "pnlMain"
    Me.pnlMain.Size = New System.Drawing.Size(392, 264)
    Me.pnlMain.TabIndex = 0
    Me.pnlMain.TabStop = False
    Me.pnlMain.AutoScroll = True
    Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
    '
    'OrderDetailSN
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
    Me.AutoScroll = True
    Me.WindowState = System.Windows.Forms.FormWindowState.Normal
    Me.ClientSize = New System.Drawing.Size(560, 421)
    Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlMain})
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Name = "OrderDetailSN"
    Me.Text = "2054"
    Me.ResumeLayout(False)

  End Sub

#End Region

  Protected Friend WithEvents txtSerialNumber As DevExpress.XtraEditors.TextEdit
  Protected Friend WithEvents lblSerialNumber As System.Windows.Forms.Label
  Protected Friend WithEvents txtProductID As DevExpress.XtraEditors.TextEdit
  Protected Friend WithEvents lblProductID As System.Windows.Forms.Label
  Protected Friend WithEvents txtOrderID As DevExpress.XtraEditors.TextEdit
  Protected Friend WithEvents lblOrderID As System.Windows.Forms.Label
  Protected Friend WithEvents pnlMain As System.Windows.Forms.Panel
#End Region

End Class
