' Holds a modal dialog the caller can preset through FilterName and DefaultFilter, then show and
' read back after OK. The name is trimmed when read. OK is enabled only while the trimmed text is
' non-empty, so neither the button nor Enter can accept a blank or whitespace-only name.
Namespace Forms.Search
    ''' <summary>
    ''' Asks for the name to save the search form's filter under, and whether it becomes the
    ''' default filter. OK is only possible with a name.
    ''' </summary>
    Public Class frmSave
        Inherits System.Windows.Forms.Form

        Private lblName As Label
        Private WithEvents txtName As TextBox
        Private chkDefault As CheckBox
        Private WithEvents cmdOK As Button
        Private cmdCancel As Button

        Public Sub New()
            MyBase.New()
            lblName = New Label
            txtName = New TextBox
            chkDefault = New CheckBox
            cmdOK = New Button
            cmdCancel = New Button

            lblName.Text = "Filter name:"
            lblName.SetBounds(8, 12, 80, 20)
            txtName.SetBounds(92, 10, 220, 20)
            chkDefault.Text = "Use as default filter"
            chkDefault.SetBounds(92, 38, 220, 20)
            cmdOK.Text = "&OK"
            cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
            cmdOK.SetBounds(148, 70, 80, 24)
            ' Starts disabled. Presetting FilterName with a different text raises TextChanged,
            ' which enables the button when that name is not blank.
            cmdOK.Enabled = False
            cmdCancel.Text = "&Cancel"
            cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            cmdCancel.SetBounds(232, 70, 80, 24)

            Controls.AddRange(New Control() {lblName, txtName, chkDefault, cmdOK, cmdCancel})
            AcceptButton = cmdOK
            CancelButton = cmdCancel
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New System.Drawing.Size(324, 104)
            Text = "Save Filter"
        End Sub

        Public Property FilterName() As String
            Get
                ' Trimmed on read, so " Main " comes back as "Main"; the setter stores the text
                ' unchanged.
                Return txtName.Text.Trim
            End Get
            Set(ByVal Value As String)
                txtName.Text = Value
            End Set
        End Property

        Public Property DefaultFilter() As Boolean
            Get
                Return chkDefault.Checked
            End Get
            Set(ByVal Value As Boolean)
                chkDefault.Checked = Value
            End Set
        End Property

        Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
            ' Text made only of spaces counts as empty, which matches the trimmed value the
            ' FilterName getter returns.
            cmdOK.Enabled = txtName.Text.Trim <> String.Empty
        End Sub
    End Class
End Namespace
