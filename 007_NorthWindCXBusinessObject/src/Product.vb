Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.Framework
Imports CSLA
#Region "Products Collection"

''' <summary>
''' Collection base for Product objects, using the same load, add, remove and search pattern as the
''' shipper collection, keyed on ProductID.
''' </summary>
<Serializable()> Public MustInherit Class ProductsBase_
  Inherits BusinessCollectionBaseDerived

  Public Overrides ReadOnly Property BusinessType() As Type
    Get
      Return GetType(Product)
    End Get
  End Property

#Region " Collection Base Class "

  Default Public Overridable ReadOnly Property Item(ByVal Index As Integer) As Product
    Get
      Return CType(List(Index), Product)
    End Get
  End Property
  ''' <summary>
  ''' Linear scan returning the first Product with the given ProductID, or Nothing; items in
  ''' deletedList are not searched.
  ''' </summary>
  Public Overridable Overloads ReadOnly Property ItemByPK(ByVal vProductID As Integer) As Product
    Get
      Dim objBO As Product
      For Each objBO In List
        If objBO.ProductID.Equals(vProductID) Then
          Return objBO
        End If
      Next
      Return Nothing
    End Get
  End Property
  Public Overridable Overloads Sub Add(ByVal objBO As Product)
    AddtoList(objBO)
  End Sub
  Public Overridable Overloads Sub Add(ByVal vProductID As Integer)
    ' Fetches the Product by key through ProductBase_ before adding it, so the duplicate check in
    ' AddtoList still applies.
    AddtoList(ProductBase_.Fetch(vProductID))
  End Sub
  ''' <summary>
  ''' Throws when an Equals match is already in the list, so a Product appears in the list at most
  ''' once through Add.
  ''' </summary>
  Protected Overridable Overloads Sub AddtoList(ByVal objBO As Product)
    If Not Contains(objBO) Then
      List.Add(objBO)
    Else
      Throw New Exception("Product already assigned")
    End If
  End Sub


  Public Overridable Overloads Sub Remove(ByVal objBO As Product)
    List.Remove(objBO)
  End Sub
  Public Overridable Overloads Sub Remove(ByVal vProductID As Integer)
    ' Only the first Product with a matching key is removed; an unknown key leaves the list
    ' unchanged.
    For Each objBO As Product In List
      If objBO.ProductID.Equals(vProductID) Then
        Remove(objBO)
        ' Exiting at once avoids continuing to enumerate a list that Remove has just changed.
        Exit For
      End If
    Next
  End Sub

  Public Overloads Function Contains(ByVal objBO As Product) As Boolean
    Dim bo As Product
    For Each bo In List
      If bo.Equals(objBO) Then Return True
    Next
    Return False
  End Function
  Public Overloads Function ContainsDeleted(ByVal objBO As Product) As Boolean
    Dim bo As Product
    For Each bo In deletedList
      If bo.Equals(objBO) Then Return True
    Next
    Return False
  End Function

  Public Overloads Function Contains(ByVal vProductID As Integer) As Boolean
    Dim objBO As Product
    For Each objBO In List
      If objBO.ProductID.Equals(vProductID) Then
        Return True
      End If
    Next
    Return False
  End Function
  ''' <summary>
  ''' Matches on ProductID in deletedList rather than the active list.
  ''' </summary>
  Public Overloads Function ContainsDeleted(ByVal vProductID As Integer) As Boolean
    Dim objBO As Product
    For Each objBO In deletedList
      If objBO.ProductID.Equals(vProductID) Then
        Return True
      End If
    Next
    Return False
  End Function

#End Region
  ''' <summary>
  ''' Enables add, edit, remove, find and sort for the collection and for Products, which adds
  ''' nothing of its own.
  ''' </summary>
  Protected Sub New()
    AllowRemove = True
    AllowNew = True
    AllowEdit = True
    AllowFind = True
    AllowSort = True
  End Sub

  Friend Shared Function NewProducts() As Products
    Return New Products()
  End Function

  ''' <summary>
  ''' Filter and where clause loads both wrap their input in criteria for the Products type and
  ''' leave the query to the data portal.
  ''' </summary>
  Public Overloads Shared Function Fetch(ByVal _Filters As CXFilters, Optional ByVal nLevel As Integer = 0) As Products
    Dim crit = New Filters.CriteriaForFilters(GetType(Products), _Filters, nLevel)
    Return DataPortal.Fetch(crit)
  End Function

  Public Overloads Shared Function Fetch(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Products
    Dim crit = New Filters.CriteriaForWhereClause(GetType(Products), strWhereClause, nLevel)
    Return DataPortal.Fetch(crit)
  End Function
  'Fetch a Collection of Products using another Product 
  Public Overloads Shared Function Fetch(ByVal obj As Product, Optional ByVal nLevel As Integer = 0) As Products
    'We create a collection holding only the object if the object is not persisted
    If obj.IsNew Then
      ' An unsaved Product is returned alone in a new collection, because there is nothing stored
      ' to query.
      Dim col As New Products
      col.Add(obj)
      Return col
    Else
      Return Fetch(BusinessCollectionBaseDerived.MakeFilters(obj), nLevel)
    End If
  End Function

End Class

<Serializable()> Public Class Products
  Inherits ProductsBase_

End Class
#End Region
