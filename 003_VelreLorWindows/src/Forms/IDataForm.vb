Namespace Forms
    ''' <summary>
    ''' Navigate takes one of these values, plus an IntPos that defaults to 0 when it is left out.
    ''' </summary>
    Public Enum CXRecordNavigation
        rnFirst
        rnPrev
        rnNext
        rnLast
        rnPosition
    End Enum

    ''' <summary>
    ''' Record-level operations on a data form. EOF and BOF are read-only, so callers can test them
    ''' but never set them.
    ''' </summary>
    Public Interface IDataForm
        'Navigate
        Sub Navigate(ByVal NavigationType As CXRecordNavigation, Optional ByVal IntPos As Integer = 0)
        'Insert
        Sub Insert()
        'Delete
        Sub Delete()
        'Edit
        Sub Edit()
        'Eof
        ReadOnly Property EOF() As Boolean
        'Bof
        ReadOnly Property BOF() As Boolean

    End Interface
End Namespace
