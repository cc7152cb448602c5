' A fixed sign-in dialog whose OK button passes the two text boxes to SignIn. SignIn ignores
' whatever Login returns and decides success from Thread.CurrentPrincipal afterwards, so it relies
' on Login setting the principal on this UI thread. If Login throws, the exception goes to
' ErrorMsg and the dialog stays open with both fields kept.
Imports System.Threading
Imports VelreLor.BusinessObject.Security

''' <summary>
''' The sign-in dialog frmMain.LogOn shows when the Authentication setting is VelreLor. OK signs in
''' through CXBusinessPrincipal.Login, which puts the principal on the thread; the dialog closes
''' with OK only when its identity is authenticated, otherwise it says so and stays open. Cancel
''' closes it without signing in.
''' </summary>
Public Class frmLogin
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblUserName As Label
    Friend WithEvents txtUserName As TextBox
    Friend WithEvents lblPassword As Label
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents lblMessage As Label
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblUserName = New Label
        Me.txtUserName = New TextBox
        Me.lblPassword = New Label
        Me.txtPassword = New TextBox
        Me.lblMessage = New Label
        Me.cmdOK = New Button
        Me.cmdCancel = New Button
        Me.SuspendLayout()
        Me.lblUserName.Location = New Point(12, 18)
        Me.lblUserName.Size = New Size(90, 20)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Text = "User name:"
        Me.txtUserName.Location = New Point(105, 15)
        Me.txtUserName.Size = New Size(180, 20)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.TabIndex = 0
        Me.lblPassword.Location = New Point(12, 48)
        Me.lblPassword.Size = New Size(90, 20)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Text = "Password:"
        Me.txtPassword.Location = New Point(105, 45)
        Me.txtPassword.Size = New Size(180, 20)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = "*"c
        Me.txtPassword.TabIndex = 1
        Me.lblMessage.Location = New Point(12, 75)
        Me.lblMessage.Size = New Size(275, 20)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.ForeColor = Color.DarkRed
        Me.cmdOK.Location = New Point(129, 100)
        Me.cmdOK.Size = New Size(75, 25)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TabIndex = 2
        Me.cmdCancel.Location = New Point(210, 100)
        Me.cmdCancel.Size = New Size(75, 25)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.DialogResult = DialogResult.Cancel
        Me.cmdCancel.TabIndex = 3
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New Size(300, 137)
        Me.Controls.AddRange(New Control() {Me.lblUserName, Me.txtUserName, Me.lblPassword, Me.txtPassword, Me.lblMessage, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Sign in"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Signs in with the given name and password; True when the thread's identity is then
    ''' authenticated.
    ''' </summary>
    Public Function SignIn(ByVal UserName As String, ByVal Password As String) As Boolean
        CXBusinessPrincipal.Login(UserName, Password)
        ' The Nothing check comes first because Identity is read from the principal; a principal
        ' that is present but not authenticated also gives False.
        Return Not Thread.CurrentPrincipal Is Nothing AndAlso Thread.CurrentPrincipal.Identity.IsAuthenticated
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Dim blnOK As Boolean
        Try
            ' The wait cursor covers the Login call, and the Finally restores it even when Login
            ' throws and the Catch returns early.
            Cursor.Current = Cursors.WaitCursor
            blnOK = SignIn(txtUserName.Text, txtPassword.Text)
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "cmdOK_Click")
            Return
        Finally
            Cursor.Current = Cursors.Default
        End Try
        If blnOK Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            lblMessage.Text = "Unknown user name or wrong password."
            txtPassword.Text = String.Empty
            txtPassword.Focus()
        End If
    End Sub

End Class
