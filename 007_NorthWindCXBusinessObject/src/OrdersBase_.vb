Imports CSLA
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.BusinessObject.Filters

''' <summary>
''' Abstract "base" class for Orders collection. All custom code should go in the derived "Orders" class
''' </summary>
<Serializable()> _
Public MustInherit Class OrdersBase_
    Inherits BusinessCollectionBaseDerived
    
    ''' <summary>
    ''' Tells the base collection that its items are Order objects.
    ''' </summary>
    Public Overrides ReadOnly Property BusinessType() As System.Type
        Get
            Return GetType(Order)
        End Get
    End Property
    Default Public Overridable ReadOnly Property Item(ByVal Index As Integer) As Order
        Get
            Return DirectCast(List(Index), Order)
        End Get
    End Property
    ''' <summary>
    ''' A linear search over the active list for a matching OrderID; it returns Nothing when none
    ''' matches and never looks at deleted orders.
    ''' </summary>
    Public Overridable ReadOnly Property ItemByPK(ByVal vOrderID As Integer) As Order
        Get
            For Each obj As Order In MyBase.List
                If Equals(obj.OrderID, vOrderID) Then
                    Return obj
                End If
            Next
            Return Nothing
        End Get
    End Property

    Public Overridable Overloads Sub Add(ByVal objBO As Order)
        AddtoList(objBO)
    End Sub

    Public Overridable Overloads Sub Add(ByVal vOrderID As Integer)
        ' Loads the order by key through OrderBase_.Fetch at level 0, then adds it through the
        ' duplicate check.
        AddtoList(OrderBase_.Fetch(vOrderID, 0))

    End Sub

    Protected Overridable Overloads Sub AddtoList(ByVal objBO As Order)
        ' Contains relies on Order.Equals, so adding an order already present throws instead of
        ' adding it twice.
        If Not Contains(objBO) Then
            Me.List.Add(objBO)
        Else
            Throw New System.Exception("Order already assigned")
        End If
    End Sub

    Public Overridable Overloads Sub Remove(ByVal objBO As Order)
        Me.List.Remove(objBO)
    End Sub

    Public Overridable Overloads Sub Remove(ByVal vOrderID As Integer)
        For Each Obj As Order In MyBase.List
            If Equals(Obj.OrderID, vOrderID) Then
                ' Removes only the first match; Exit For stops enumerating the list just after it
                ' has changed.
                Remove(Obj)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Equality here is whatever Order.Equals defines, not a comparison of OrderID.
    ''' </summary>
    Public Overloads Function Contains(ByVal objBO As Order) As Boolean
        For Each obj As Order In MyBase.List
            If obj.Equals(objBO) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Overloads Function ContainsDeleted(ByVal objBO As Order) As Boolean
        ' Looks only at orders already moved to deletedList, not at active ones.
        For Each obj As Order In MyBase.deletedList
            If obj.Equals(objBO) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Compares by OrderID, so a different Order object with the same key still counts as present.
    ''' </summary>
    Public Overloads Function Contains(ByVal vOrderID As Integer) As Boolean
        For Each Obj As Order In MyBase.List
            If Equals(Obj.OrderID, vOrderID) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Overloads Function ContainsDeleted(ByVal vOrderID As Integer) As Boolean
        For Each Obj As Order In MyBase.deletedList
            If Equals(Obj.OrderID, vOrderID) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Protected, so collections are obtained through Orders, NewOrders or Fetch; removing, adding,
    ''' editing, finding and sorting are all switched on.
    ''' </summary>
    Protected Sub New()
        AllowRemove = True
        AllowNew = True
        AllowEdit = True
        AllowFind = True
        AllowSort = True
    End Sub

    ''' <summary>
    ''' Friend, so only code in this assembly can create an empty collection this way.
    ''' </summary>
    Friend Shared Function NewOrders() As Orders
        Return New Orders
    End Function

    Public Shared Function Fetch(ByVal _Filters As CXFilters, Optional ByVal nLevel As Integer = 0) As Orders
        Return DirectCast(DataPortal.Fetch(New CriteriaForFilters(GetType(Orders), _Filters, nLevel)), Orders)
    End Function
    Public Shared Function Fetch(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Orders
        Return DirectCast(DataPortal.Fetch(New CriteriaForWhereClause(GetType(Orders), strWhereClause, nLevel)), Orders)
    End Function
    Public Shared Function Fetch(ByVal obj As Order, Optional ByVal nLevel As Integer = 0) As Orders
        ' A new order has no stored row, so it is returned alone in a fresh collection; a saved
        ' one is fetched again through filters built by MakeFilters.
        If obj.IsNew Then
            Dim objCol As New Orders
            objCol.Add(obj)
            Return objCol
        Else
            Return Fetch(MakeFilters(obj), nLevel)
        End If
    End Function
End Class
