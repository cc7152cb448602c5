''' <summary>
''' Holds a CXTabControl's pages and gives each added page a back reference to this collection,
''' which the page uses to find its control and its position.
''' </summary>
Public Class CXTabPageCollection
    Inherits CollectionWithEvents

    Friend Owner As CXTabControl

    Sub New(ByVal MyOwner As CXTabControl)
        Owner = MyOwner

    End Sub

    ''' <summary>
    ''' A page with default settings is created, and Owner is set before List.Add so the page is
    ''' already linked when the base list receives it.
    ''' </summary>
    Public Sub Add()
        Dim item As New CXTabPage()
        item.Owner = Me
        List.Add(item)
    End Sub

    Public Sub Add(ByVal tab As CXTabPage)
        tab.Owner = Me
        List.Add(tab)
    End Sub

    Public Sub AddRange(ByVal tabs() As CXTabPage)
        For Each Tab As CXTabPage In tabs
            Tab.Owner = Me
            List.Add(Tab)
        Next
    End Sub

    Default Public Overloads ReadOnly Property Item(ByVal index As Int32) As CXTabPage
        Get
            Return CType(List.Item(index), CXTabPage)
        End Get
    End Property

    Public Sub Remove(ByVal tab As CXTabPage)
        List.Remove(tab)
    End Sub

    Public Overloads Function IndexOf(ByVal tab As CXTabPage) As Integer
        Return List.IndexOf(tab)
    End Function

End Class
