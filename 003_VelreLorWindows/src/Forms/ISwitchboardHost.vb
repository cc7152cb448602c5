Namespace Forms
    ''' <summary>
    ''' Receives switchboard callbacks; ParentKey links an added item to its parent, and LoadObject
    ''' takes an object by name.
    ''' </summary>
    Public Interface ISwitchboardHost
        Sub LoadObject(ByVal ObjectName As String)
        Sub OnItemAdded(ByVal Key As String, ByVal Caption As String, ByVal Img As Object, ByVal ParentKey As String)
        Sub OnItemCleared()
    End Interface
End Namespace
