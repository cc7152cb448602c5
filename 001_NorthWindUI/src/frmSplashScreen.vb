''' <summary>
''' The window frmMain_Load shows while it reads the settings and the layout and signs the user in:
''' the program's name and version on a plain panel, closed by frmMain_Load at its end.
''' </summary>
Public Class frmSplashScreen
    Inherits System.Windows.Forms.Form

    Private lblTitle As Label
    Private lblVersion As Label
    Private lblLoading As Label

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblTitle = New Label
        Me.lblVersion = New Label
        Me.lblLoading = New Label
        Me.SuspendLayout()
        With Me.lblTitle
            .Font = New Font("Microsoft Sans Serif", 20.0!, FontStyle.Bold)
            .ForeColor = Color.White
            .Location = New Point(20, 30)
            .Size = New Size(360, 40)
            .Name = "lblTitle"
            .Text = Application.ProductName
        End With
        With Me.lblVersion
            .ForeColor = Color.White
            .Location = New Point(22, 75)
            .Size = New Size(356, 20)
            .Name = "lblVersion"
            .Text = "Version " & Application.ProductVersion
        End With
        With Me.lblLoading
            .ForeColor = Color.White
            .Location = New Point(22, 150)
            .Size = New Size(356, 20)
            .Name = "lblLoading"
            .Text = "Loading..."
        End With
        Me.BackColor = Color.SteelBlue
        Me.ClientSize = New Size(400, 190)
        Me.Controls.AddRange(New Control() {Me.lblTitle, Me.lblVersion, Me.lblLoading})
        Me.FormBorderStyle = FormBorderStyle.None
        Me.Name = "frmSplashScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
    End Sub

End Class
