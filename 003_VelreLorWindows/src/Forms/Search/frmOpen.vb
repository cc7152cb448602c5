' Holds a modal dialog listing saved filter names. The caller fills it with Initialize, shows it,
' and reads SelectedFilter after OK. Delete and Set Default leave the dialog open. They raise
' events so the caller can change the stored filters, then update the dialog's own list and
' default label to match. The Open, Delete and Set Default buttons are enabled only while a name
' is selected.
Namespace Forms.Search
    ''' <summary>
    ''' Lists the saved filters of one object type: Open picks one, Delete and Set Default raise
    ''' DeleteFilter and DefaultFilter for the selected name, and the default filter is shown
    ''' below the list.
    ''' </summary>
    Public Class frmOpen
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The registry value that stores the default filter's name sits among the filters; it is
        ''' not a filter and is not listed.
        ''' </summary>
        Private Const DefaultMarker As String = "default__filter__"

        ''' <summary>
        ''' Raised before the name leaves the list; the handler is what removes the filter from
        ''' storage.
        ''' </summary>
        Public Event DeleteFilter(ByVal FilterName As String)
        Public Event DefaultFilter(ByVal FilterName As String)

        Private WithEvents lstFilters As ListBox
        Private lblDefault As Label
        Private WithEvents cmdOpen As Button
        Private WithEvents cmdDelete As Button
        Private WithEvents cmdDefault As Button
        Private cmdCancel As Button
        ''' <summary>
        ''' Empty when there is no default. It is compared without regard to case when a filter is
        ''' deleted.
        ''' </summary>
        Private mstrDefault As String = String.Empty

        Public Sub New()
            MyBase.New()
            lstFilters = New ListBox
            lblDefault = New Label
            cmdOpen = New Button
            cmdDelete = New Button
            cmdDefault = New Button
            cmdCancel = New Button

            lstFilters.SetBounds(8, 8, 220, 160)
            ' Sorted, so the names show alphabetically whatever order Initialize receives them in.
            lstFilters.Sorted = True
            lblDefault.SetBounds(8, 172, 316, 20)
            cmdOpen.Text = "&Open"
            ' A button's DialogResult closes the modal dialog with OK, and AcceptButton makes
            ' Enter do the same.
            cmdOpen.DialogResult = System.Windows.Forms.DialogResult.OK
            cmdOpen.SetBounds(236, 8, 88, 24)
            cmdDelete.Text = "&Delete"
            cmdDelete.SetBounds(236, 40, 88, 24)
            cmdDefault.Text = "Set &Default"
            cmdDefault.SetBounds(236, 72, 88, 24)
            cmdCancel.Text = "&Cancel"
            cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            cmdCancel.SetBounds(236, 144, 88, 24)

            Controls.AddRange(New Control() {lstFilters, lblDefault, cmdOpen, cmdDelete, cmdDefault, cmdCancel})
            AcceptButton = cmdOpen
            CancelButton = cmdCancel
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New System.Drawing.Size(332, 196)
            Text = "Open Saved Filter"
            ' Called here so the buttons start disabled while the list is still empty.
            UpdateButtons()
        End Sub

        ''' <summary>
        ''' Fills the list with the saved filter names and remembers which one is the default.
        ''' </summary>
        Public Sub Initialize(ByVal FilterNames() As String, ByVal DefaultFilterName As String)
            lstFilters.Items.Clear()
            For Each strName As String In FilterNames
                ' FilterNames must not be Nothing, since For Each over Nothing throws; empty names
                ' and the marker value are skipped.
                If strName <> DefaultMarker AndAlso strName <> String.Empty Then lstFilters.Items.Add(strName)
            Next
            SetDefaultName(DefaultFilterName)
            ' Selects the first name in sorted order so Open works at once. With no names nothing
            ' is selected and the buttons stay disabled.
            If lstFilters.Items.Count > 0 Then lstFilters.SelectedIndex = 0
            UpdateButtons()
        End Sub

        Public ReadOnly Property SelectedFilter() As String
            Get
                ' Returns an empty string rather than Nothing, which is what the Delete and Set
                ' Default handlers test for.
                If lstFilters.SelectedItem Is Nothing Then Return String.Empty
                Return CStr(lstFilters.SelectedItem)
            End Get
        End Property

        Private Sub SetDefaultName(ByVal strName As String)
            ' Nothing is treated as empty, so a missing default simply clears the label.
            If strName Is Nothing Then strName = String.Empty
            mstrDefault = strName
            If strName = String.Empty Then
                lblDefault.Text = String.Empty
            Else
                lblDefault.Text = "Default: " & strName
            End If
        End Sub

        Private Sub UpdateButtons()
            Dim bSelected As Boolean = Not lstFilters.SelectedItem Is Nothing
            cmdOpen.Enabled = bSelected
            cmdDelete.Enabled = bSelected
            cmdDefault.Enabled = bSelected
        End Sub

        Private Sub lstFilters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFilters.SelectedIndexChanged
            UpdateButtons()
        End Sub

        Private Sub lstFilters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFilters.DoubleClick
            If Not lstFilters.SelectedItem Is Nothing Then
                ' Closes the dialog as if Open were clicked; a double-click with no selection does
                ' nothing.
                DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        End Sub

        Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
            Dim strName As String = SelectedFilter
            If strName = String.Empty Then Return
            RaiseEvent DeleteFilter(strName)
            lstFilters.Items.Remove(strName)
            ' Deleting the default filter clears the default label. The test ignores case, so
            ' "Main" matches "MAIN".
            If String.Compare(strName, mstrDefault, True) = 0 Then SetDefaultName(String.Empty)
            UpdateButtons()
        End Sub

        Private Sub cmdDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDefault.Click
            Dim strName As String = SelectedFilter
            If strName = String.Empty Then Return
            RaiseEvent DefaultFilter(strName)
            ' The label changes only after the event handlers have run, and the dialog stays open.
            SetDefaultName(strName)
        End Sub
    End Class
End Namespace
