Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports VelreLor.BusinessObject
Imports CSLA
Imports CSLA.Server
Imports VelreLor.BusinessObject.Filters

Namespace NorthWind.BusinessObject
  ''' <summary>
  ''' Typed read-only collection of product rows, built on the framework's read-only collection
  ''' base. It names its item type through BusinessType and exposes items as
  ''' Alphabetical_List_of_Products through a default indexer and a typed Contains. Both Fetch
  ''' overloads put the concrete collection type into the criteria, so the data portal builds an
  ''' Alphabetical_List_of_Productses rather than this abstract base.
  ''' </summary>
  <Serializable()> _
  Public MustInherit Class Alphabetical_List_of_ProductsesBase_
    Inherits VelreLor.BusinessObject.ReadOnlyCollectionBaseDerived
#Region " Business Properties and Methods "
    'Override business properties

    '   READ-ONLY Collection
    ' Get from items
    Public Overrides ReadOnly Property BusinessType() As System.Type
      Get
        ' Names the item class; BusinessCollectionType on the item base names this collection in
        ' return.
        Return GetType(Alphabetical_List_of_Products)
      End Get
    End Property

    Default Public Overridable Overloads ReadOnly Property Item(ByVal Index As Integer) As Alphabetical_List_of_Products
      Get
        ' CType throws InvalidCastException if an entry is not an Alphabetical_List_of_Products.
        Return CType(MyBase.List(Index), Alphabetical_List_of_Products)
      End Get
    End Property

    ''' <summary>
    ''' Linear scan that calls each item's Equals and stops at the first match; an empty list
    ''' returns False.
    ''' </summary>
    Public Overloads Function Contains(ByVal objBO As Alphabetical_List_of_Products) As Boolean
      Dim objItem As Alphabetical_List_of_Products
      For Each objItem In MyBase.List
        If objItem.Equals(objBO) Then
          Return True
        End If
      Next
      Return False
    End Function

#End Region

#Region " Constructors "

    Protected Sub New()
      MyBase.New()
      ' Every instance of the derived collection starts with both flags set to True.
      AllowFind = True
      AllowSort = True
    End Sub

#End Region

#Region " Object Factory Methods "

    Friend Shared Function NewAlphabetical_List_of_Productses() As Alphabetical_List_of_Productses
      ' The base is MustInherit, so this builds the concrete derived collection.
      Return New Alphabetical_List_of_Productses()
    End Function

    ' Fetch multiple objects with filters
    Public Shared Function Fetch(ByVal _Filters As VelreLor.BusinessObject.Filters.CXFilters, Optional ByVal nLevel As Integer = 0) As Alphabetical_List_of_Productses
      ' DataPortal.Fetch returns Object, hence the CType back to the collection type; nLevel
      ' defaults to 0 and is passed on unchanged.
      Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Filters.CriteriaForFilters(GetType(Alphabetical_List_of_Productses), _Filters, nLevel)), Alphabetical_List_of_Productses)
    End Function

    ' Fetch multiple objects with a where clause
    Public Shared Function Fetch(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Alphabetical_List_of_Productses
      Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Filters.CriteriaForWhereClause(GetType(Alphabetical_List_of_Productses), strWhereClause, nLevel)), Alphabetical_List_of_Productses)
    End Function

#End Region

  End Class

End Namespace
