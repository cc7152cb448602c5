Imports System.Drawing

Namespace Forms
    Public Interface IToolbarService
        Inherits VelreLor.Windows.Forms.IMenuBaseService
        ''' <summary>
        ''' ToolType and ToolState are plain Integers here. ToolState's default of Nothing becomes
        ''' 0, and ToolVisible defaults to True, so a button is shown unless the caller says
        ''' otherwise.
        ''' </summary>
        Sub AddButton(ByVal ToolKey As String, Optional ByVal ToolText As String = Nothing, _
            Optional ByVal ToolIcon As Object = Nothing, Optional ByVal ToolTip As String = Nothing, _
            Optional ByVal InsertBefore As Object = Nothing, _
            Optional ByVal BeginGroup As Boolean = False, Optional ByVal IsMainMenu As Boolean = False, _
            Optional ByVal ToolType As Integer = 0, Optional ByVal ToolGroup As String = Nothing, _
            Optional ByVal ToolState As Integer = Nothing, Optional ByVal ToolVisible As Boolean = True)
        Sub RemoveButton(ByVal ToolKey As String)
        ''' <summary>
        ''' BeforeInitialization takes the image size and the large-image choice.
        ''' AfterInitialization is its counterpart, and StartService binds the IToolbarHost whose
        ''' OnServiceStarted and action methods the host implements.
        ''' </summary>
        Sub BeforeInitialization(ByVal ImageSize As Size, ByVal UseLargeImage As Boolean)
        Sub AfterInitialization()
        Sub StartService(ByVal objToolbarHost As VelreLor.Windows.Forms.IToolbarHost)
    End Interface
End Namespace
