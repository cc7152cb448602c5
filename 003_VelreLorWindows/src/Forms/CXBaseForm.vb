Namespace Forms

  ''' <summary>
  ''' Base form whose IToolbarHost members give permissive defaults for subclasses to override, and
  ''' which hands itself to the toolbar service on each activation and detaches on close.
  ''' </summary>
  Public Class CXBaseForm
    Implements VelreLor.Windows.Forms.IToolbarHost

    Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call

    End Sub

#Region "IToolbarHost"


    ''' <summary>
    ''' The body is empty, so the base version always returns False, the Boolean default.
    ''' </summary>
    Protected Friend Overridable Function InvokeToolAction(ByVal ToolKey As String, Optional ByVal Pushed As Boolean = False, Optional ByVal CustomArgs As Object = Nothing) As Boolean Implements IToolbarHost.InvokeToolAction

    End Function
    ''' <summary>
    ''' Each status update returns until OnServiceStarted has set mToolbarServiceStarted; nothing in
    ''' this class resets the flag, so it stays True for the form's lifetime.
    ''' </summary>
    Protected Overridable Sub UpdateDirtyStatus() Implements IToolbarHost.UpdateDirtyStatus
      If Not mToolbarServiceStarted Then Exit Sub

    End Sub
    Protected Overridable Sub UpdateEditStatus() Implements IToolbarHost.UpdateEditStatus
      If Not mToolbarServiceStarted Then Exit Sub

    End Sub
    Protected Overridable Sub UpdateNavigationStatus() Implements IToolbarHost.UpdateNavigationStatus
      If Not mToolbarServiceStarted Then Exit Sub

    End Sub
    ''' <summary>
    ''' With these defaults every tool action may proceed and no button is disabled or hidden until
    ''' a subclass overrides them.
    ''' </summary>
    Protected Overridable Function BeforeInvokeToolAction(ByVal ToolKey As String, Optional ByVal Pushed As Boolean = False, Optional ByVal CustomArgs As Object = Nothing) As Boolean Implements IToolbarHost.BeforeInvokeToolAction
      Return True
    End Function
    Protected Overridable Function IsButtonDisabled(ByVal ToolKey As String) As Boolean Implements IToolbarHost.IsButtonDisabled
      Return False
    End Function
    Protected Overridable Function IsButtonHidden(ByVal ToolKey As String) As Boolean Implements IToolbarHost.IsButtonHidden
      Return False
    End Function
    Protected Overridable Sub OnServiceStarted() Implements IToolbarHost.OnServiceStarted
      mToolbarServiceStarted = True
    End Sub

    Protected mToolbarServiceStarted As Boolean = False

    ''' <summary>
    ''' Tool keys a form compares against the ToolKey argument; they are instance fields rather than
    ''' constants, so each form can reassign them.
    ''' </summary>
    Protected BK_BROWSE As String = "Browse"
    Protected BK_EDIT As String = "Edit"
    Protected BK_REFRESH As String = "Refresh"
    Protected BK_FIND As String = "Find"
    Protected BK_FORM As String = "Form"
    Protected BK_FORMBAR As String = "FORMBar"
    Protected BK_NEW As String = "New"
    Protected BK_DELETE As String = "Delete"
    Protected BK_ADDROW As String = "AddRow"
    Protected BK_EDITROW As String = "EditRow"
    Protected BK_DELETEROW As String = "DeleteRow"
    Protected BK_SAVE As String = "Save"
    Protected BK_CANCEL As String = "Cancel"
    Protected BK_FIRST As String = "First"
    Protected BK_LAST As String = "Last"
    Protected BK_PREVIOUS As String = "Previous"
    Protected BK_NEXT As String = "Next"
    Protected BK_CLOSE As String = "Close"
    Protected BK_PRINT As String = "Print"
    Protected BK_DESIGN As String = "_Design"

#End Region
    ''' <summary>
    ''' GetToolbarService is read twice here; in the base class it returns Nothing, so activation
    ''' does nothing until a subclass overrides it.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
      MyBase.OnActivated(e)
      If Not GetToolbarService Is Nothing Then
        GetToolbarService.StartService(Me)
      End If
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
      MyBase.OnClosed(e)
      If Not GetToolbarService Is Nothing Then
        ' Passing Nothing to StartService detaches this form from the shared service once it has
        ' closed.
        GetToolbarService.StartService(Nothing)
        ' Mono activates the next MDI child before this form's OnClosed: give it the toolbar back.
        Dim nextForm As CXBaseForm = Nothing
        If Not MdiParent Is Nothing Then nextForm = TryCast(MdiParent.ActiveMdiChild, CXBaseForm)
        If Not nextForm Is Nothing AndAlso Not nextForm Is Me AndAlso Not nextForm.GetToolbarService Is Nothing Then nextForm.GetToolbarService.StartService(nextForm)
      End If
    End Sub
    ''' <summary>
    ''' Browsable(False) keeps this property out of the property grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property GetToolbarService() As VelreLor.Windows.Forms.IToolbarService
      Get
        Return Nothing
      End Get
    End Property

    ''' <summary>
    ''' Called from Dispose with the form itself; walks the control tree depth first and skips a
    ''' disposed control together with all its children.
    ''' </summary>
    Private Sub ClearBindings(ByVal c As Control)
      'Test whether your Windows Form is disposed
      If Not c.IsDisposed Then
        Dim cbind() As System.Windows.Forms.Binding
        'Make a number of checks to prevent exception
        If c.DataBindings.Count > 0 Then
          ' ReDim to Count - 1 gives exactly Count slots, so CopyTo fills the array without
          ' overflow.
          ReDim cbind(c.DataBindings.Count - 1)
          Dim b As System.Windows.Forms.Binding
          ' The bindings are copied before Clear so each binding's DataSource can still be reached
          ' for TypeDescriptor.Refresh afterwards.
          c.DataBindings.CopyTo(cbind, 0)
          c.DataBindings.Clear()
          For Each b In cbind
            'This is only necessary if your DataSource is a Dataview.
            System.ComponentModel.TypeDescriptor.Refresh(b.DataSource)
          Next b
        End If
        ' Recurse the r
        Dim ChildControl As Control
        ' Children are visited even when the parent control itself has no bindings.
        For Each ChildControl In c.Controls
          ClearBindings(ChildControl)
        Next

      End If
    End Sub

  End Class


End Namespace
