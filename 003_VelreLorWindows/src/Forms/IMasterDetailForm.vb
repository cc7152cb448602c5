Namespace Forms
    ''' <summary>
    ''' Child-record counterparts of IDataForm's Insert, Delete and Edit.
    ''' </summary>
    Public Interface IMasterDetailForm
        Sub InsertChild()
        Sub DeleteChild()
        Sub EditChild()
    End Interface
End Namespace
