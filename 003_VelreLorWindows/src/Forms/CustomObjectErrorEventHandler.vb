Imports System.Windows.Forms
Namespace Forms
    ''' <summary>
    ''' Handler signature that delivers a FormExceptionEventArgs to subscribers.
    ''' </summary>
    Public Delegate Sub CustomObjectErrorEventHandler(ByVal sender As Object, ByVal e As FormExceptionEventArgs)
End Namespace
