Imports VelreLor.BusinessObject
Namespace Controls
    ''' <summary>
    ''' Handler signature for prompt-form clicks, carrying a CXPromptFormEventArgs.
    ''' </summary>
    Public Delegate Sub CXPromptFormClickedHanlder(ByVal sender As Object, ByVal e As CXPromptFormEventArgs)
End Namespace
