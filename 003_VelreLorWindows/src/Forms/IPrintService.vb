Namespace Forms
    Public Interface IPrintService
        ''' <summary>
        ''' obj is optional and untyped; if it is left out, Nothing is passed with the form.
        ''' </summary>
        Sub PrintForm(ByVal oForm As CXWinFormBase, Optional ByVal obj As Object = Nothing)
    End Interface
End Namespace
