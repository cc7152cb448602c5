Imports CSLA
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.BusinessObject.Filters

''' <summary>
''' Abstract "base" class for OrderDetailSNs collection. All custom code should go in the derived "OrderDetailSNs" class
''' </summary>
<Serializable()> _
Public MustInherit Class OrderDetailSNsBase_
    Inherits BusinessCollectionBaseDerived
    
    ''' <summary>
    ''' Tells the base collection that its items are OrderDetailSN objects.
    ''' </summary>
    Public Overrides ReadOnly Property BusinessType() As System.Type
        Get
            Return GetType(OrderDetailSN)
        End Get
    End Property
    Default Public Overridable ReadOnly Property Item(ByVal Index As Integer) As OrderDetailSN
        Get
            Return DirectCast(List(Index), OrderDetailSN)
        End Get
    End Property
    ''' <summary>
    ''' A linear search over active items that requires all three key parts to match; it returns
    ''' Nothing when none does and never looks at deleted items.
    ''' </summary>
    Public Overridable ReadOnly Property ItemByPK(ByVal vSerialNumber As String, ByVal vProductID As Integer, ByVal vOrderID As Integer) As OrderDetailSN
        Get
            For Each obj As OrderDetailSN In MyBase.List
                If Equals(obj.SerialNumber, vSerialNumber) And Equals(obj.ProductID, vProductID) And Equals(obj.OrderID, vOrderID) Then
                    Return obj
                End If
            Next
            Return Nothing
        End Get
    End Property

    Public Overridable Overloads Sub Add(ByVal objBO As OrderDetailSN)
        AddtoList(objBO)
    End Sub

    Public Overridable Overloads Sub Add(ByVal vSerialNumber As String, ByVal vProductID As Integer, ByVal vOrderID As Integer)
        ' Fetches the item by its three-part key at level 0, then adds it through the same
        ' duplicate check as the other overload.
        AddtoList(OrderDetailSNBase_.Fetch(vSerialNumber, vProductID, vOrderID, 0))

    End Sub

    Protected Overridable Overloads Sub AddtoList(ByVal objBO As OrderDetailSN)
        ' Duplicates are found with Contains, which relies on the item's own Equals; a repeated
        ' add throws instead of adding the item twice.
        If Not Contains(objBO) Then
            Me.List.Add(objBO)
        Else
            Throw New System.Exception("OrderDetailSN already assigned")
        End If
    End Sub

    Public Overridable Overloads Sub Remove(ByVal objBO As OrderDetailSN)
        Me.List.Remove(objBO)
    End Sub

    Public Overridable Overloads Sub Remove(ByVal vSerialNumber As String, ByVal vProductID As Integer, ByVal vOrderID As Integer)
        ' Only the first match is removed; Exit For also stops enumerating the list right after it
        ' has changed.
        For Each Obj As OrderDetailSN In MyBase.List
            If Equals(Obj.SerialNumber, vSerialNumber) And Equals(Obj.ProductID, vProductID) And Equals(Obj.OrderID, vOrderID) Then
                Remove(Obj)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Matching follows whatever OrderDetailSN.Equals defines, not the three-part key.
    ''' </summary>
    Public Overloads Function Contains(ByVal objBO As OrderDetailSN) As Boolean
        For Each obj As OrderDetailSN In MyBase.List
            If obj.Equals(objBO) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Overloads Function ContainsDeleted(ByVal objBO As OrderDetailSN) As Boolean
        ' Searches the items held in deletedList, which are kept apart from the active list.
        For Each obj As OrderDetailSN In MyBase.deletedList
            If obj.Equals(objBO) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Matches by the three-part key rather than by Equals, so a different object with the same key
    ''' is found.
    ''' </summary>
    Public Overloads Function Contains(ByVal vSerialNumber As String, ByVal vProductID As Integer, ByVal vOrderID As Integer) As Boolean
        For Each Obj As OrderDetailSN In MyBase.List
            If Equals(Obj.SerialNumber, vSerialNumber) And Equals(Obj.ProductID, vProductID) And Equals(Obj.OrderID, vOrderID) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Overloads Function ContainsDeleted(ByVal vSerialNumber As String, ByVal vProductID As Integer, ByVal vOrderID As Integer) As Boolean
        For Each Obj As OrderDetailSN In MyBase.deletedList
            If Equals(Obj.SerialNumber, vSerialNumber) And Equals(Obj.ProductID, vProductID) And Equals(Obj.OrderID, vOrderID) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Protected, so instances come from OrderDetailSNs, NewOrderDetailSNs or Fetch; removing,
    ''' adding, editing, finding and sorting are all switched on.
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
    Friend Shared Function NewOrderDetailSNs() As OrderDetailSNs
        Return New OrderDetailSNs
    End Function

    Public Shared Function Fetch(ByVal _Filters As CXFilters, Optional ByVal nLevel As Integer = 0) As OrderDetailSNs
        Return DirectCast(DataPortal.Fetch(New CriteriaForFilters(GetType(OrderDetailSNs), _Filters, nLevel)), OrderDetailSNs)
    End Function
    Public Shared Function Fetch(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As OrderDetailSNs
        ' The where clause text goes into the criteria unchanged.
        Return DirectCast(DataPortal.Fetch(New CriteriaForWhereClause(GetType(OrderDetailSNs), strWhereClause, nLevel)), OrderDetailSNs)
    End Function
    Public Shared Function Fetch(ByVal obj As OrderDetailSN, Optional ByVal nLevel As Integer = 0) As OrderDetailSNs
        ' A new item has no stored row to query, so it is wrapped in a fresh collection; otherwise
        ' filters are built from obj by MakeFilters and fetched at nLevel.
        If obj.IsNew Then
            Dim objCol As New OrderDetailSNs
            objCol.Add(obj)
            Return objCol
        Else
            Return Fetch(MakeFilters(obj), nLevel)
        End If
    End Function
End Class
