Imports System.Web.UI

Public Class DatePickerControlBuilder
    Inherits ControlBuilder

    ''' <summary>
    ''' Returning False makes the page parser drop whitespace-only text between the control's
    ''' tags.
    ''' </summary>
    Public Overrides Function AllowWhitespaceLiterals() As Boolean
        Return False
    End Function

End Class
