Option Strict Off
Option Explicit On 

Imports System
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters

''' <summary>
''' Collection of OrderDetail objects keyed by ProductID and OrderID. It adds lookup,
''' duplicate-checked adding, removal and checks against the deleted list.
''' </summary>
<Serializable()> _
Public MustInherit Class OrderDetailsBase_
	Inherits VelreLor.BusinessObject.BusinessCollectionBaseDerived

    #Region " Overrides "

    Public Overrides ReadOnly Property BusinessType As Type
        Get
            Return GetType(OrderDetail)
        End Get
    End Property

    #End Region

    #Region " Collection Business Methods "

    ''' <summary>
    ''' Shadows the base indexer so callers get an OrderDetail without casting, and an invalid index
    ''' fails in the underlying list.
    ''' </summary>
    Default Public Overridable Shadows ReadOnly Property Item(ByVal Index As Integer) As OrderDetail
        Get
            Return CType(Me.List(Index), OrderDetail)
        End Get
    End Property

    ''' <summary>
    ''' Linear scan that returns the first item whose ProductID and OrderID both match, or Nothing
    ''' when none does or the list is empty.
    ''' </summary>
    Public Overridable ReadOnly Property ItemByPK(ByVal vProductID As Integer, ByVal vOrderID As Integer) As OrderDetail
        Get
            Dim objBO As OrderDetail
            For Each objBO In Me.List
                If Object.Equals(objBO.ProductID, vProductID) And _
                    Object.Equals(objBO.OrderID, vOrderID) Then

                    Return objBO
                End If
            Next

            Return Nothing

        End Get
    End Property

    Public Overridable Overloads Sub Add(ByVal objBO As OrderDetail)
        AddtoList(objBO)
    End Sub
    ''' <summary>
    ''' Loads the line through the data portal before adding it, so the same duplicate check and
    ''' exception apply.
    ''' </summary>
    Public Overridable Overloads Sub Add(ByVal vProductID As Integer, ByVal vOrderID As Integer)
        Dim objTmp As OrderDetail
        objTmp = OrderDetailBase_.Fetch(vProductID, vOrderID)
        AddtoList(objTmp)
    End Sub

    ''' <summary>
    ''' Duplicates are judged by OrderDetail.Equals through Contains, not by key. A second add of a
    ''' matching object throws instead of being ignored.
    ''' </summary>
    Protected Overridable Sub AddtoList(ByVal objBO As OrderDetail)
        If Not Contains(objBO) Then
            Me.List.Add(objBO)
        Else
            Throw New Exception("OrderDetail already assigned")
        End If
    End Sub
    Public Overridable Overloads Sub Remove(ByVal objBO As OrderDetail)
        Me.List.Remove(objBO)
    End Sub
    ''' <summary>
    ''' Exit Sub stops after the first match, because removing an item changes the list that the For
    ''' Each is enumerating.
    ''' </summary>
    Public Overridable Overloads Sub Remove(ByVal vProductID As Integer, ByVal vOrderID As Integer)
        Dim objBO As OrderDetail
        For Each objBO In Me.List
            If Object.Equals(objBO.ProductID, vProductID) And _
                    Object.Equals(objBO.OrderID, vOrderID) Then
                Remove(objBO)
                Exit Sub
            End If
        Next

    End Sub
    Public Overloads Function Contains(ByVal objBO As OrderDetail) As Boolean
        For Each objItem As OrderDetail In Me.List
            If objItem.Equals(objBO) Then
                Return True
            End If
        Next
        Return False

    End Function
    ''' <summary>
    ''' Looks through the inherited deletedList rather than the live items.
    ''' </summary>
    Public Function ContainsDeleted(ByVal objBO As OrderDetail) As Boolean
        For Each objItem As OrderDetail In deletedList
            If objItem.Equals(objBO) Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Unlike the object overload, this matches on key values, so a separate instance with the same
    ''' keys still counts.
    ''' </summary>
    Public Overloads Function Contains(ByVal vProductID As Integer, ByVal vOrderID As Integer) As Boolean

        Dim objBO As OrderDetail
        For Each objBO In Me.List
            If Object.Equals(objBO.ProductID, vProductID) And _
                    Object.Equals(objBO.OrderID, vOrderID) Then
                Return True
            End If
        Next

        Return False


    End Function
    Public Function ContainsDeleted(ByVal vProductID As Integer, ByVal vOrderID As Integer) As Boolean
        Dim objBO As OrderDetail
        For Each objBO In deletedList
            If Object.Equals(objBO.ProductID, vProductID) And _
                Object.Equals(objBO.OrderID, vOrderID) Then
                Return True
            End If
        Next


        Return False
    End Function

    #End Region

    #Region " Private Constructors "

    ''' <summary>
    ''' Turns on removing, adding, editing, finding and sorting for this collection.
    ''' </summary>
    Protected Sub New()
        ' prevent direct creation
        AllowRemove = True
        AllowNew = True
        AllowEdit = True
        AllowFind = True
        AllowSort = True

    End Sub

    #End Region

    #Region " Factory Methods "

    Friend Shared Function NewOrderDetails() As OrderDetails
        Return New OrderDetails
    End Function

    Public Overloads Shared Function Fetch(ByVal _Filters As VelreLor.BusinessObject.Filters.CXFilters, Optional ByVal nLevel As Integer = 0) As OrderDetails
        Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Filters.CriteriaForFilters(GetType(OrderDetails), _Filters, nLevel)), OrderDetails)
    End Function
    Public Overloads Shared Function Fetch(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As OrderDetails
        Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Filters.CriteriaForWhereClause(GetType(OrderDetails), strWhereClause, nLevel)), OrderDetails)
    End Function
    ''' <summary>
    ''' A new object has no stored row yet, so it is wrapped in a collection of its own. A saved one
    ''' is reloaded through filters that MakeFilters builds from it.
    ''' </summary>
    Public Overloads Shared Function Fetch(ByVal obj As OrderDetail, Optional ByVal nLevel As Integer = 0) As OrderDetails
        Dim objBOs As OrderDetails
        If obj.IsNew Then
            objBOs = new OrderDetails
            objBOs.Add(obj)
            Return objBOs
        Else
            Return Fetch(MakeFilters(obj), nLevel)
        End If

    End Function

    #End Region


    #Region " Server-Side Code "


    #End Region

End Class

''' <summary>
''' Public constructor, so code outside the class can create an empty collection directly.
''' </summary>
<Serializable()> _
Public Class OrderDetails
    Inherits OrderDetailsBase_

    #Region " Private Constructors "

    Public Sub New()
    End Sub

    #End Region

End Class
