Imports VelreLor.Windows.Forms

''' <summary>
''' Shows the current record of a business type in a property grid, one row per property, with the
''' toolbar's navigation, Save, Cancel and Delete jobs of CXWinFormBase and a New of its own. In
''' browse mode the grid is locked; Edit unlocks it.
''' </summary>
Public Class frmObjectPropGrid
    Inherits CXWinFormBase

    Protected Friend WithEvents pgObject As PropertyGrid

    Public Sub New()
        MyBase.New()
        Me.pgObject = New PropertyGrid
        Me.SuspendLayout()
        Me.pgObject.Dock = DockStyle.Fill
        Me.pgObject.Name = "pgObject"
        Me.pgObject.ToolbarVisible = False
        Me.pgObject.PropertySort = PropertySort.Alphabetical
        Me.Controls.Add(Me.pgObject)
        Me.pgObject.BringToFront()
        Me.ClientSize = New Size(420, 420)
        Me.Name = "frmObjectPropGrid"
        Me.SaveFormPosition = True
        Me.ResumeLayout(False)
    End Sub

    Public Overrides ReadOnly Property RecordViewType() As RecordViewTypeConstants
        Get
            Return RecordViewTypeConstants.rvSingleView
        End Get
    End Property

    Protected Overrides ReadOnly Property CaptionText() As String
        Get
            Return mobjApp.GetLayout.CXObjectLays(ObjectType.Name).CaptionText
        End Get
    End Property

    ''' <summary>
    ''' Shows the record at the new position, its values read anew, and starts an edit level on it,
    ''' as CXDataForm does, so that Cancel can roll it back.
    ''' </summary>
    Public Overrides Sub DataBind()
        MyBase.DataBind()
        pgObject.SelectedObject = Me.Current
        pgObject.Refresh()
        If Not Me.Current Is Nothing Then Me.Current.BeginEdit()
    End Sub

    ''' <summary>
    ''' New opens a new record in a property grid of its own, as the list form opens a type that has
    ''' no data form; saving it there reloads this window.
    ''' </summary>
    Public Overrides Sub Insert()
        Dim objNewSet As VelreLor.BusinessObject.BusinessCollectionBaseDerived = NewObjectData(DataSource)
        If objNewSet Is Nothing Then Exit Sub
        Open(mobjApp, objNewSet, Nothing, 0, AddressOf RefreshDataHandler)
    End Sub

    ''' <summary>
    ''' Opens a property grid over the records at the position, as a window of the main window;
    ''' saving there calls GridCaller.
    ''' </summary>
    Friend Shared Sub Open(ByVal objApp As IWindowsAppManager, ByVal objList As VelreLor.BusinessObject.BusinessCollectionBaseDerived, ByVal objFilters As VelreLor.BusinessObject.Filters.CXFilters, ByVal intPos As Integer, ByVal GridCaller As RefreshCaller)
        Dim frm As New frmObjectPropGrid
        If frm.Initialize(objApp, objList, objFilters, intPos) Then
            frm.Caller = GridCaller
            frm.MdiParent = CType(objApp, Form)
            frm.Show()
        Else
            frm.Close()
        End If
    End Sub

    Protected Overrides Sub UpdateControlEditStatus()
        pgObject.Enabled = Me.Editable
    End Sub

    Public Overrides Sub Format()
        Try
            MyBase.Format()
            UpdateControlEditStatus()
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "Format")
        End Try
    End Sub

    Protected Overrides Function IsButtonHidden(ByVal ToolKey As String) As Boolean
        Select Case ToolKey
            Case BK_ADDROW, BK_EDITROW, BK_DELETEROW, BK_FORM
                Return True
        End Select
        Return MyBase.IsButtonHidden(ToolKey)
    End Function

    Private Sub FormOnError(ByVal sender As Object, ByVal e As FormExceptionEventArgs) Handles MyBase.OnError
        ErrorMsg(e.Exception, e.ClassType, e.Routine)
    End Sub

End Class
