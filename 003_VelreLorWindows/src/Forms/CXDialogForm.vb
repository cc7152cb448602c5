Option Strict On
Namespace Forms
Public Class CXDialogForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Member Variables "
    ''' <summary>
    ''' Set once Apply has saved; Cancel then reports OK, since cancelling cannot undo the saved
    ''' changes.
    ''' </summary>
    Protected mblnSaved As Boolean
    ''' <summary>
    ''' True only while OnApply runs AcceptChanges, so NewAfterNew reports False during that save.
    ''' </summary>
    Private mblnClosing As Boolean
#End Region

#Region " Protected properties "
    Protected Overridable ReadOnly Property IsDataValid() As Boolean
        Get
            ' With no records there is nothing to validate, so OK stays enabled.
            If DataSource.Count = 0 Then
                Return True
            End If
            Return Current.IsValid
        End Get
    End Property
#End Region

#Region " Protected methods "
    ''' <summary>
    ''' Apply needs changes that are both unsaved and valid. Navigation is locked while dirty so
    ''' moving to another record cannot leave edits behind. OK follows validity alone because OnOK
    ''' saves only when dirty.
    ''' </summary>
    Protected Friend Overrides Sub IsDirtyChanged()
        MyBase.IsDirtyChanged()
        cmdApply.Enabled = IsDirty AndAlso IsDataValid
        cmdFirst.Enabled = Not IsDirty
        cmdPrev.Enabled = Not IsDirty
        cmdNext.Enabled = Not IsDirty
        cmdLast.Enabled = Not IsDirty
        cmdOK.Enabled = IsDataValid
    End Sub

    Protected Overridable Sub OnCancel()
        ' Example: the user clicks Apply and then Cancel. mblnSaved is True, so the dialog closes
        ' with OK after CancelChanges discards any edits made since the Apply.
        If mblnSaved Then
            CancelChanges()
            DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            CancelChanges()
            DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
        Close()
    End Sub

    Protected Overridable Sub OnApply()
        ' Does nothing when there are no unsaved changes.
        If IsDirty Then
            mblnClosing = True
            AcceptChanges()
            mblnClosing = False
            mblnSaved = True
        End If
    End Sub

    Protected Overridable Sub OnOK()
        OnApply()
        ' Closes with OK even when there was nothing to save.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub
#End Region

#Region " private methods "
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        OnCancel()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        OnOK()
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        OnApply()
    End Sub

    Private Sub CXDialogForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Docking runs from the back of the z-order, so the button bar claims the bottom edge
        ' before docked controls added by derived forms.
        Panel1.SendToBack()
    End Sub

    ''' <summary>
    ''' One handler serves all four buttons and chooses the direction by sender.
    ''' </summary>
    Private Sub NavigateClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFirst.Click, cmdNext.Click, cmdPrev.Click, cmdLast.Click
        If sender Is cmdFirst Then
            Navigate(CXRecordNavigation.rnFirst, 0)
        ElseIf sender Is cmdPrev Then
            Navigate(CXRecordNavigation.rnPrev, 0)
        ElseIf sender Is cmdNext Then
            Navigate(CXRecordNavigation.rnNext, 0)
        ElseIf sender Is cmdLast Then
            Navigate(CXRecordNavigation.rnLast, 0)
        End If
    End Sub
#End Region

#Region " Inherited methods and properties "
    Public Overrides ReadOnly Property GetToolbarService() As IToolbarService
        Get
            'no toolbar for a dialog form
            Return Nothing
        End Get
    End Property

    Protected Overrides ReadOnly Property NewAfterNew() As Boolean
        Get
            If mblnClosing Then
                Return False
            End If
            Return MyBase.NewAfterNew

        End Get
    End Property
#End Region

End Class
End Namespace
