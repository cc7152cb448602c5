Imports System
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Csla

Imports Csla.Server
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject

''' <summary>
''' Business Layer Base for the collection of  - 
''' The project name is NorthWindCX and the collection name is Customers
''' </summary>
''' <remarks>
''' </remarks>
<Serializable()> _
Public MustInherit Class CustomersBase_
Inherits BusinessCollectionBaseDerived
''' <summary>
''' Reports Customer as the item type this collection holds.
''' CustomerBase_.BusinessCollectionType names Customers in return, so each of the two types
''' points to the other.
''' </summary>
Public Overrides ReadOnly Property BusinessType() As Type
    Get
      Return GetType(Customer)
    End Get
  End Property

    Public Overloads Overridable Default ReadOnly Property Item(Index As Integer) As Customer
        Get
		  ' Positional access followed by a cast. An index outside the list is rejected by
		  ' the underlying list, and an item that is not a Customer fails the cast.
		  Return CType(List(Index), Customer)
     End Get
  End Property

  Public Overloads Overridable ReadOnly Property ItemByPK(vCustomerID As String) As Customer
        Get
			' Scans the list in order and returns the first match. If several items share
			' a key, the later ones are never reached.
			For Each CustomerItem As Customer In MyBase.List

					' Object.Equals makes a Nothing key match an item whose CustomerID is
					' Nothing, but not an item holding an empty string.
					If Object.Equals(CustomerItem.CustomerID, vCustomerID) Then
						Return CustomerItem
					End If    
				Next
			' When no item matches, the result is Nothing rather than an exception, so
			' callers must test for it.
			Return Nothing
		End Get
  End Property


#Region " Methods "

  Public Overloads Overridable Sub Add(ByVal objBO As Customer) 
    ' Both Add overloads go through AddtoList, so the duplicate check applies to each.
    AddtoList(objBO)
  End Sub

Public Overloads Overridable Sub Add(ByVal vCustomerID As String) 
	' Loads the customer through the data portal first. The fetched object then passes the
	' same duplicate check as a supplied one.
	AddtoList(Customer.Fetch(vCustomerID))
End Sub

Protected Overridable Sub AddtoList(ByVal objBO As Customer)
	' Duplicates are found with Contains, which looks only at live items and compares with
	' Equals. Items waiting in DeletedList are not checked here.
	If Not Contains(objBO) Then
		List.Add(objBO)
	Else
		' Adding an item that is already present throws instead of being ignored.
		Throw new Exception("Customer already assigned")
	End If			
End Sub

Public Overloads Overridable Sub Remove(ByVal objBO As Customer) 
	List.Remove(objBO)
End Sub

  Public Overloads Overridable Sub Remove(ByVal vCustomerID As String) 
	Dim objBO as Customer
	' Only the first item with the matching key is removed.
	For Each objBO In MyBase.List
		If Object.Equals(objBO.CustomerID, vCustomerID) Then
			Remove(objBO)
			' Leaves the loop right after the removal, so enumeration does not continue
			' over the changed list.
			Exit For
		End If
	Next
End Sub

Public Overloads Function Contains(ByVal objBO As Customer) As boolean
	Dim crntBO As Customer       
	For Each crntBO In MyBase.List				 
		' Uses the item's own Equals, so the result depends on how Customer defines
		' equality rather than on reference identity.
		If crntBO.Equals(objBO) Then
			Return True
		End If
	Next
	Return False
End Function

Public Overloads Function ContainsDeleted(ByVal objBO As Customer) As boolean
	Dim crntBO As Customer       
	For Each crntBO In DeletedList
		' Unlike Contains, this also accepts the very same reference, so an item is found
		' here even when Equals would not match it.
		If crntBO.Equals(objBO) orElse crntBO Is objBO Then
			Return True
		End If
	Next
	Return False
End Function


  Public Overloads Function Contains(ByVal vCustomerID As String) As Boolean
    Dim objBO As Customer
	For Each objBO in MyBase.List
      ' Compares keys with Object.Equals, the same test that ItemByPK and Remove use.
      If Object.Equals(objBO.CustomerID, vCustomerID) Then
        Return True
      End If
    Next
    Return False
  End Function

  Public Overloads Function ContainsDeleted(ByVal vCustomerID As String) As Boolean
    Dim objBO As Customer
    For Each objBO In DeletedList
      ' VB's = on strings treats Nothing and "" as equal, unlike the Object.Equals tests used
      ' elsewhere in this class. With no match the function ends without a Return and yields
      ' False, the default for Boolean.
      If objBO.CustomerID = vCustomerID Then
        Return True
      End If
    Next
  End Function

Protected Sub New()

	' The flags are set in the constructor, so every Customers collection starts out
	' allowing add, remove, edit, find and sort.
	AllowRemove = True
	AllowNew = True
	AllowEdit = True
	AllowFind=True
	AllowSort=True
End Sub
     '******************** NEW CODE BLOCK********************
      ''' <summary>
      ''' Creates an object of type Customers but no
      ''' persistence is done. This is why NewCustomers is not public.
      ''' Instead, the programmer should use the SAME name of
      ''' this collection in plural and call this function omiting the
      ''' word "New". i.e. 
      ''' this collection is called Customers, so the object is created
      ''' using new Customers And persistence is done 
      ''' calling CurrentObject.Update( )
      ''' </summary>
      ''' <remarks></remarks>
       Friend Shared Function NewCustomers() As Customers
          ' Builds an empty collection with no database access.
          Return New Customers()
      End Function

  '******************** NEW CODE BLOCK********************
  ''' <summary>
  ''' Fetches data according to the CXFilters passed as an argument.
  ''' </summary>
  ''' <param name="_Filters">Instance of Filter</param>
  ''' <remarks></remarks>
  Shared Function Fetch(ByVal _Filters As VelreLor.BusinessObject.Filters.CXFilters, Optional ByVal nLevel As Integer = 0) As Customers

      ' The criteria carries the collection type, the filters and the depth nLevel. The data
      ' portal fills a new Customers from them, and the result is cast back.
      Return CType(DataPortal.Fetch(New VelreLor.BusinessObject.Filters.CriteriaForFilters(GetType(Customers), _Filters, nLevel)), Customers)

  End Function


  '******************** NEW CODE BLOCK********************
  ''' <summary>
  ''' Fetches data according to a WhereClause that is the second part of an SQL statement that comes after "Where".
  ''' </summary>
  ''' <param name="strWhereClause">SQL where clause</param>
  ''' <remarks></remarks>
  Shared Function Fetch(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Customers

      ' The where-clause text is passed on unchanged inside the criteria, and nLevel travels
      ' with it as in the filter overload.
      Return CType(DataPortal.Fetch(New VelreLor.BusinessObject.Filters.CriteriaForWhereClause(GetType(Customers), strWhereClause, nLevel)), Customers)

  End Function


  '******************** NEW CODE BLOCK********************
  ''' <summary>
  ''' Fetches data according to an Instance of Customer.
  ''' </summary>
  ''' <param name="obj">Instance of Customer</param>
  ''' <remarks></remarks>
  Shared Function Fetch(ByVal obj As Customer, Optional ByVal nLevel As Integer = 0) As Customers
      ' A customer that has not been saved has no row to match, so it is wrapped in a fresh
      ' one-item collection without a database call.
      If obj.IsNew Then
          Dim _BOC As Customers = New Customers
          _BOC.Add(obj)
          Return _BOC
      Else
          ' A saved customer is turned into filters by MakeFilters and fetched through the
          ' filter overload. The result is whatever rows those filters match.
          Return Customers.Fetch(BusinessCollectionBaseDerived.MakeFilters(obj), nLevel)
      End If

  End Function

#End Region
End Class

''' <summary>
''' Serializable collection of business business object Customer
''' </summary>
''' <remarks>
''' </remarks>
<Serializable()> _
Public Class Customers
Inherits CustomersBase_

	
End Class
