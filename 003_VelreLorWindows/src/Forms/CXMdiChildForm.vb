Namespace Forms
    ''' <summary>
    ''' The base of every data form: CXDataForm is its body.
    ''' </summary>
    Public Class CXMdiChildForm
        Inherits CXDataForm
    End Class
End Namespace
