''' <summary>
''' Base of CXTabPageCollection: a list that tells its owner about every change through the
''' CollectionClear and CollectionChange delegates of envars.vb. Clearing comes while the items
''' can still be read, Cleared once the list is empty, and Inserted and Removed after the item
''' has gone in or out, with its position.
''' </summary>
Public Class CollectionWithEvents
    Inherits CollectionBase

    Public Event Clearing As CollectionClear
    Public Event Cleared As CollectionClear
    Public Event Inserted As CollectionChange
    Public Event Removed As CollectionChange

    Protected Overrides Sub OnClear()
        RaiseEvent Clearing()
    End Sub

    Protected Overrides Sub OnClearComplete()
        RaiseEvent Cleared()
    End Sub

    Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
        RaiseEvent Inserted(index, value)
    End Sub

    Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
        RaiseEvent Removed(index, value)
    End Sub
End Class
