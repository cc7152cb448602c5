Imports System.Windows.Forms

Namespace Forms.MdiHost


    Public Interface IMDIClientNotify
        ''' <summary>
        ''' Both arguments are ByRef, so the implementer can alter m, such as its Result, and set
        ''' doDefault.
        ''' </summary>
        Sub WndProc(ByRef m As System.Windows.Forms.Message, ByRef doDefault As Boolean)
    End Interface
End Namespace
