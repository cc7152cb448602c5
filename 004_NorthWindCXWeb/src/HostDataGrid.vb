''' <summary>
''' The DataGrid the pages' markup uses. The host's (Mono's) DataGrid saves the grid's own style
''' (the colours CXGridFormatter sets) in slot 9 of its view state but reads slot 9 back as
''' auto-generated columns, so every postback to a formatted grid failed with an invalid cast.
''' This grid moves that style to a slot after the others and restores it itself.
''' </summary>
Public Class HostDataGrid
    Inherits System.Web.UI.WebControls.DataGrid

    Protected Overrides Function SaveViewState() As Object
        Dim state As Object() = TryCast(MyBase.SaveViewState(), Object())
        If state Is Nothing OrElse state.Length <> 11 OrElse state(9) Is Nothing Then Return state
        Dim moved(11) As Object
        Array.Copy(state, moved, 11)
        moved(11) = state(9)
        moved(9) = Nothing
        Return moved
    End Function

    Protected Overrides Sub LoadViewState(ByVal savedState As Object)
        MyBase.LoadViewState(savedState)
        Dim state As Object() = TryCast(savedState, Object())
        If state IsNot Nothing AndAlso state.Length = 12 AndAlso state(11) IsNot Nothing Then
            CType(ControlStyle, System.Web.UI.IStateManager).LoadViewState(state(11))
        End If
    End Sub

End Class
