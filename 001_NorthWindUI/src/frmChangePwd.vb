' A fixed dialog with three masked text boxes, driven by OK. cmdOK_Click first checks that the two
' new entries match, then calls ChangePassword, which passes straight through to
' CXBusinessPrincipal. If that call throws, the exception goes to ErrorMsg and the dialog stays
' open with its fields unchanged.
Imports VelreLor.BusinessObject.Security

''' <summary>
''' Changes the signed-in user's password through CXBusinessPrincipal.ChangePassword, which checks
''' the old password and stores the new one. The new password must be typed twice alike; the
''' dialog closes with OK once the change is stored and says why otherwise.
''' </summary>
Public Class frmChangePwd
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblOld As Label
    Friend WithEvents txtOld As TextBox
    Friend WithEvents lblNew As Label
    Friend WithEvents txtNew As TextBox
    Friend WithEvents lblConfirm As Label
    Friend WithEvents txtConfirm As TextBox
    Friend WithEvents lblMessage As Label
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblOld = New Label
        Me.txtOld = New TextBox
        Me.lblNew = New Label
        Me.txtNew = New TextBox
        Me.lblConfirm = New Label
        Me.txtConfirm = New TextBox
        Me.lblMessage = New Label
        Me.cmdOK = New Button
        Me.cmdCancel = New Button
        Me.SuspendLayout()
        Me.lblOld.Location = New Point(12, 18)
        Me.lblOld.Size = New Size(120, 20)
        Me.lblOld.Name = "lblOld"
        Me.lblOld.Text = "Old password:"
        Me.txtOld.Location = New Point(135, 15)
        Me.txtOld.Size = New Size(160, 20)
        Me.txtOld.Name = "txtOld"
        Me.txtOld.PasswordChar = "*"c
        Me.txtOld.TabIndex = 0
        Me.lblNew.Location = New Point(12, 48)
        Me.lblNew.Size = New Size(120, 20)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Text = "New password:"
        Me.txtNew.Location = New Point(135, 45)
        Me.txtNew.Size = New Size(160, 20)
        Me.txtNew.Name = "txtNew"
        Me.txtNew.PasswordChar = "*"c
        Me.txtNew.TabIndex = 1
        Me.lblConfirm.Location = New Point(12, 78)
        Me.lblConfirm.Size = New Size(120, 20)
        Me.lblConfirm.Name = "lblConfirm"
        Me.lblConfirm.Text = "Confirm password:"
        Me.txtConfirm.Location = New Point(135, 75)
        Me.txtConfirm.Size = New Size(160, 20)
        Me.txtConfirm.Name = "txtConfirm"
        Me.txtConfirm.PasswordChar = "*"c
        Me.txtConfirm.TabIndex = 2
        Me.lblMessage.Location = New Point(12, 103)
        Me.lblMessage.Size = New Size(285, 20)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.ForeColor = Color.DarkRed
        Me.cmdOK.Location = New Point(139, 128)
        Me.cmdOK.Size = New Size(75, 25)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TabIndex = 3
        Me.cmdCancel.Location = New Point(220, 128)
        Me.cmdCancel.Size = New Size(75, 25)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.DialogResult = DialogResult.Cancel
        Me.cmdCancel.TabIndex = 4
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New Size(310, 165)
        Me.Controls.AddRange(New Control() {Me.lblOld, Me.txtOld, Me.lblNew, Me.txtNew, Me.lblConfirm, Me.txtConfirm, Me.lblMessage, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangePwd"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Change password"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Stores NewPassword for the signed-in user when OldPassword is right; True when stored.
    ''' </summary>
    Public Function ChangePassword(ByVal OldPassword As String, ByVal NewPassword As String) As Boolean
        Return CXBusinessPrincipal.ChangePassword(OldPassword, NewPassword)
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' This check runs first, so a mismatch never reaches CXBusinessPrincipal and the old
        ' password field keeps its text.
        If txtNew.Text <> txtConfirm.Text Then
            lblMessage.Text = "The new passwords do not match."
            Return
        End If
        Dim blnOK As Boolean
        Try
            blnOK = ChangePassword(txtOld.Text, txtNew.Text)
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "cmdOK_Click")
            Return
        End Try
        If blnOK Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' A False result is taken to mean a wrong old password, so only the old field is
            ' cleared and focused and the user retypes just that.
            lblMessage.Text = "The old password is wrong."
            txtOld.Text = String.Empty
            txtOld.Focus()
        End If
    End Sub

End Class
