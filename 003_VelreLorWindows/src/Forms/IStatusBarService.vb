Namespace Forms
    Public Interface IStatusBarService

#Region " Methods "

        Property Visible() As Boolean
        ''' <summary>
        ''' Called with no arguments, it writes "Ready" to panel 0.
        ''' </summary>
        Sub [Status](Optional ByVal Msg As String = "Ready", Optional ByVal PanelIndex As Integer = 0)

#End Region

    End Interface
End Namespace
