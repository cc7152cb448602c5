Namespace Forms
    Public Interface IPrintableForm
        ''' <summary>
        ''' Typed Object, so callers must cast it to the viewer type they expect.
        ''' </summary>
        ReadOnly Property ReportViewer() As Object
    End Interface
End Namespace
