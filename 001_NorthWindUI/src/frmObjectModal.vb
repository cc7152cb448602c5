Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.Windows.Forms

''' <summary>
''' The picker a CXPromptForm opens through frmMain.CallPromptForm: the records of ObjectName (with
''' the prompt's filters) in a list below the prompt control, the row whose BoundProperty equals
''' the prompt's value selected. OK, Enter or a double-click closes it with OK; Current is then the
''' chosen record, whose values frmMain copies back.
''' </summary>
Public Class frmObjectModal
    Inherits frmObjectList

    Friend WithEvents pnlButtons As Panel
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button

    Public Sub New()
        MyBase.New()
        Me.pnlButtons = New Panel
        Me.cmdOK = New Button
        Me.cmdCancel = New Button
        Me.SuspendLayout()
        Me.cmdOK.Text = "OK"
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New Size(75, 25)
        Me.cmdOK.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.cmdOK.Location = New Point(Me.ClientSize.Width - 165, 6)
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New Size(75, 25)
        Me.cmdCancel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.cmdCancel.Location = New Point(Me.ClientSize.Width - 85, 6)
        Me.cmdCancel.DialogResult = DialogResult.Cancel
        Me.pnlButtons.Dock = DockStyle.Bottom
        Me.pnlButtons.Size = New Size(Me.ClientSize.Width, 37)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Controls.AddRange(New Control() {Me.cmdOK, Me.cmdCancel})
        Me.Controls.Add(Me.pnlButtons)
        Me.gdList.BringToFront()
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.Name = "frmObjectModal"
        Me.SaveFormPosition = False
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' A picker does not take over the main toolbar.
    ''' </summary>
    Public Overrides ReadOnly Property GetToolbarService() As IToolbarService
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Loads the records of ObjectName with the filters, places the window under the prompt
    ''' control (TopLeft and BottomRight are its screen corners) and selects the row whose
    ''' BoundProperty holds vntReturn(0). False when the records cannot be loaded.
    ''' </summary>
    Public Overloads Function Initialize(ByVal objApp As IWindowsAppManager, ByVal ObjectName As String, ByVal BoundProperty As String, ByVal ReplaceProperty As String, ByVal TopLeft As Point, ByVal BottomRight As Point, ByVal vntReturn() As Object, ByVal objFilters As CXFilters) As Boolean
        If Not MyBase.Initialize(objApp, objApp.TypeFromString(ObjectName), objFilters, False) Then Return False
        Dim scr As Rectangle = Screen.FromPoint(TopLeft).WorkingArea
        Me.Width = Math.Max(Me.Width, BottomRight.X - TopLeft.X)
        Me.Left = Math.Max(scr.Left, Math.Min(TopLeft.X, scr.Right - Me.Width))
        Me.Top = BottomRight.Y
        If Me.Bottom > scr.Bottom Then Me.Top = Math.Max(scr.Top, TopLeft.Y - Me.Height)
        If Not vntReturn Is Nothing AndAlso vntReturn.Length > 0 AndAlso Not vntReturn(0) Is Nothing AndAlso CStr(vntReturn(0)) <> String.Empty Then
            Dim intPos As Integer = CType(Me.DataSource, ICXBusinessCollectionBase).FindObject(BoundProperty, vntReturn(0))
            If intPos <> -1 Then Me.Position = intPos
        End If
        Return True
    End Function

    ''' <summary>
    ''' A double-click on a row chooses it.
    ''' </summary>
    Public Overrides Sub Edit()
        If Me.Current Is Nothing Then Return
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Edit()
    End Sub

End Class
