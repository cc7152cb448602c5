Namespace Forms
    Public Interface ISwitchboardService
        ''' <summary>
        ''' Takes the host and the application manager together; AfterInitialization is its
        ''' counterpart.
        ''' </summary>
        Sub BeforeInitialization(ByVal objSwitchboardHost As ISwitchboardHost, ByVal objApp As IWindowsAppManager)
        Sub AfterInitialization()
        Sub Clear()
        ''' <summary>
        ''' Only AddGroup takes UseLargeImage. AddGroupItem ties an item to its parent through
        ''' ParentKey, with the same arguments as ISwitchboardHost.OnItemAdded.
        ''' </summary>
        Sub AddGroup(ByVal Key As String, ByVal Caption As String, ByVal Img As Object, ByVal UseLargeImage As Boolean)
        Sub AddGroupItem(ByVal Key As String, ByVal Caption As String, ByVal Img As Object, ByVal ParentKey As String)
        Function IsGroupExisted(ByVal Key As String) As Boolean
        Property ImageList() As System.Windows.Forms.ImageList
    End Interface
End Namespace
