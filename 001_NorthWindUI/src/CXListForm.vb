Imports VelreLor.BusinessObject
Imports VelreLor.Windows.Forms

''' <summary>
''' The list form: all records of one business type in a grid (the DataGrid's "&lt;Type&gt;_List__"
''' column list from the layout), on the form's own binding position, so the toolbar's navigation,
''' Find, Refresh, New, Save and Delete jobs of CXWinFormBase work on the list. Edit (the Form
''' button, or a double-click on a row) opens the current record in the type's data form, or in the
''' property grid when the program has no data form for the type. PrintService prints it with the
''' collection's list report.
''' </summary>
Public Class CXListForm
    Inherits CXWinFormBase

    Protected Friend WithEvents gdList As DataGrid

    Public Sub New()
        MyBase.New()
        Me.gdList = New DataGrid
        CType(Me.gdList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.gdList.Dock = DockStyle.Fill
        Me.gdList.Name = "gdList"
        Me.gdList.ReadOnly = True
        Me.Controls.Add(Me.gdList)
        Me.gdList.BringToFront()
        Me.ClientSize = New Size(600, 360)
        Me.Name = "CXListForm"
        CType(Me.gdList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Protected Overrides ReadOnly Property CaptionText() As String
        Get
            Return mobjApp.GetLayout.CXObjectLays(ObjectType.Name).ColCaptionText
        End Get
    End Property

    ''' <summary>
    ''' Binds the grid to the form's collection whenever the collection is replaced (load, Refresh,
    ''' Find), then formats its columns from the layout.
    ''' </summary>
    Public Overrides Sub DataBind()
        Try
            MyBase.DataBind()
            If Not Me.DataSource Is Nothing AndAlso Not CType(gdList, IGrid).DataSource Is Me.DataSource Then
                CType(gdList, IGrid).DataSource = Me.DataSource
                CType(gdList, IGrid).FormatGrid()
            End If
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "DataBind")
        End Try
    End Sub

    Public Overrides Sub Format()
        Try
            MyBase.Format()
            CType(gdList, IGrid).DataSource = Me.DataSource
            CType(gdList, IGrid).FormatGrid()
            UpdateControlEditStatus()
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "Format")
        End Try
    End Sub

    ''' <summary>
    ''' In edit mode the grid's cells can be changed; Save stores the whole list.
    ''' </summary>
    Protected Overrides Sub UpdateControlEditStatus()
        CType(gdList, IGrid).Editable = Me.Editable
    End Sub

    ''' <summary>
    ''' A list has no child grid, so the row buttons are hidden.
    ''' </summary>
    Protected Overrides Function IsButtonHidden(ByVal ToolKey As String) As Boolean
        Select Case ToolKey
            Case BK_ADDROW, BK_EDITROW, BK_DELETEROW
                Return True
        End Select
        Return MyBase.IsButtonHidden(ToolKey)
    End Function

    ''' <summary>
    ''' Opens the current record: the type's data form over this list at the current position, or
    ''' the property grid when no data form exists. Saving there reloads this list.
    ''' </summary>
    Public Overrides Sub Edit()
        Try
            If Me.Current Is Nothing Then Exit Sub
            Dim objList As BusinessCollectionBaseDerived = CType(Me.DataSource, BusinessCollectionBaseDerived)
            If GetType(CXListForm).Assembly.GetType("NorthWindUI.frm" & ObjectType.Name) Is Nothing Then
                frmObjectPropGrid.Open(mobjApp, objList, Me.Filters, Me.Position, AddressOf RefreshDataHandler)
            Else
                mobjApp.LoadForm(objList, Me.Position, Nothing, AddressOf RefreshDataHandler)
            End If
        Catch ex As Exception
            ErrorMsg(ex, Me.GetType, "Edit")
        End Try
    End Sub

    Private Sub FormOnError(ByVal sender As Object, ByVal e As FormExceptionEventArgs) Handles MyBase.OnError
        ErrorMsg(e.Exception, e.ClassType, e.Routine)
    End Sub

End Class
