Namespace Forms
    ''' <summary>
    ''' Implemented by the form that owns a toolbar; IToolbarService.StartService receives it, and
    ''' the toolbar asks it whether each button, identified by its string key, is hidden or
    ''' disabled.
    ''' </summary>
    Public Interface IToolbarHost
        Sub OnServiceStarted()
        Function IsButtonHidden(ByVal ToolKey As String) As Boolean
        Function IsButtonDisabled(ByVal ToolKey As String) As Boolean
        ''' <summary>
        ''' Both action methods take the same key, pushed state and free-form arguments, and return
        ''' a Boolean.
        ''' </summary>
        Function BeforeInvokeToolAction(ByVal ToolKey As String, Optional ByVal Pushed As Boolean = False, Optional ByVal CustomArgs As Object = Nothing) As Boolean
        Function InvokeToolAction(ByVal ToolKey As String, Optional ByVal Pushed As Boolean = False, Optional ByVal CustomArgs As Object = Nothing) As Boolean
        ''' <summary>
        ''' Three separate refresh calls, one each for navigation, edit and dirty status, so a host
        ''' can update each one alone.
        ''' </summary>
        Sub UpdateNavigationStatus()
        Sub UpdateEditStatus()
        Sub UpdateDirtyStatus()
    End Interface
End Namespace
