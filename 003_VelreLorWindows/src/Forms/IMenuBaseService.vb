Namespace Forms
    ''' <summary>
    ''' Shared base of the toolbar and menu services; every button-state property is indexed by the
    ''' same string tool key.
    ''' </summary>
    Public Interface IMenuBaseService
        Event ItemClick(ByVal Key As String, ByVal Parameter As String)
        ''' <summary>
        ''' Because this is the default property, service(key) reads or sets that button's
        ''' visibility.
        ''' </summary>
        Default Property ButtonVisibility(ByVal ToolKey As String) As Boolean
        Property ButtonEnabled(ByVal ToolKey As String) As Boolean
        Property ButtonPushed(ByVal ToolKey As String) As Boolean
        Sub StopEventHandler(ByVal blnStop As Boolean)
    End Interface
End Namespace
