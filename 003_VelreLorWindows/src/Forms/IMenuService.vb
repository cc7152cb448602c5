Namespace Forms
    Public Interface IMenuService
        Inherits VelreLor.Windows.Forms.IMenuBaseService
        ''' <summary>
        ''' Unlike the toolbar's AddButton, this one adds a ShortCutKey, a typed ToolButtonType
        ''' instead of an Integer, and a ParentKey. ToolState's default of Nothing becomes 0.
        ''' </summary>
        Sub AddButton(ByVal ToolKey As String, Optional ByVal ToolText As String = Nothing, _
            Optional ByVal ToolIcon As Object = Nothing, Optional ByVal ToolTip As String = Nothing, _
            Optional ByVal InsertBefore As Object = Nothing, _
            Optional ByVal BeginGroup As Boolean = False, Optional ByVal ShortCutKey As Integer = 0, Optional ByVal ToolType As ToolButtonType = ToolButtonType.tbDefault, _
            Optional ByVal ToolGroup As String = Nothing, Optional ByVal ToolState As Integer = Nothing, Optional ByVal ToolVisible As Boolean = True, Optional ByVal ParentKey As String = Nothing)
        Sub RemoveButton(ByVal ToolKey As String)
        ''' <summary>
        ''' CommandItemCleared and CommandItemAdded match ISwitchboardHost's OnItemCleared and
        ''' OnItemAdded, with the same key, caption, image and parent-key arguments.
        ''' </summary>
        Sub CommandItemCleared()
        Sub CommandItemAdded(ByVal Key As String, ByVal Caption As String, ByVal Img As Object, ByVal ParentKey As String)
    End Interface
End Namespace
