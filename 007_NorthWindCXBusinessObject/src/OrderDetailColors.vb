Option Strict Off
Option Explicit On 

Imports System
Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters

''' <summary>
''' Collection of OrderDetailColor objects keyed by LineID, ProductID and OrderID together. All
''' three must match for key lookup, key removal and key containment.
''' </summary>
<Serializable()> _
Public MustInherit Class OrderDetailColorsBase_
	Inherits VelreLor.BusinessObject.BusinessCollectionBaseDerived

    #Region " Overrides "

    Public Overrides ReadOnly Property BusinessType As Type
        Get
            Return GetType(OrderDetailColor)
        End Get
    End Property

    #End Region

    #Region " Collection Business Methods "

    ''' <summary>
    ''' Typed default indexer over the underlying list. It shadows the base indexer so no cast is
    ''' needed.
    ''' </summary>
    Default Public Overridable Shadows ReadOnly Property Item(ByVal Index As Integer) As OrderDetailColor
        Get
            Return CType(Me.List(Index), OrderDetailColor)
        End Get
    End Property

    ''' <summary>
    ''' All three key parts must match, so LineID 2 with the right ProductID and OrderID but a
    ''' different line still returns Nothing. The scan returns the first match found.
    ''' </summary>
    Public Overridable ReadOnly Property ItemByPK(ByVal vLineID As Integer, ByVal vProductID As Integer, ByVal vOrderID As Integer) As OrderDetailColor
        Get
            Dim objBO As OrderDetailColor
            For Each objBO In Me.List
                If Object.Equals(objBO.LineID, vLineID) And _
                    Object.Equals(objBO.ProductID, vProductID) And _
                    Object.Equals(objBO.OrderID, vOrderID) Then

                    Return objBO
                End If
            Next

            Return Nothing

        End Get
    End Property

    Public Overridable Overloads Sub Add(ByVal objBO As OrderDetailColor)
        AddtoList(objBO)
    End Sub
    ''' <summary>
    ''' Fetches the colour row for the three keys through the data portal, then adds it with the
    ''' duplicate check.
    ''' </summary>
    Public Overridable Overloads Sub Add(ByVal vLineID As Integer, ByVal vProductID As Integer, ByVal vOrderID As Integer)
        Dim objTmp As OrderDetailColor
        objTmp = OrderDetailColorBase_.Fetch(vLineID, vProductID, vOrderID)
        AddtoList(objTmp)
    End Sub

    ''' <summary>
    ''' Contains compares with OrderDetailColor.Equals, and a second matching object raises an
    ''' exception rather than being skipped.
    ''' </summary>
    Protected Overridable Sub AddtoList(ByVal objBO As OrderDetailColor)
        If Not Contains(objBO) Then
            Me.List.Add(objBO)
        Else
            Throw New Exception("OrderDetailColor already assigned")
        End If
    End Sub
    Public Overridable Overloads Sub Remove(ByVal objBO As OrderDetailColor)
        Me.List.Remove(objBO)
    End Sub
    ''' <summary>
    ''' Only the first matching item is removed. Exiting at once avoids continuing a For Each over a
    ''' list that has just changed.
    ''' </summary>
    Public Overridable Overloads Sub Remove(ByVal vLineID As Integer, ByVal vProductID As Integer, ByVal vOrderID As Integer)
        Dim objBO As OrderDetailColor
        For Each objBO In Me.List
            If Object.Equals(objBO.LineID, vLineID) And _
                    Object.Equals(objBO.ProductID, vProductID) And _
                    Object.Equals(objBO.OrderID, vOrderID) Then
                Remove(objBO)
                Exit Sub
            End If
        Next

    End Sub
    Public Overloads Function Contains(ByVal objBO As OrderDetailColor) As Boolean
        For Each objItem As OrderDetailColor In Me.List
            If objItem.Equals(objBO) Then
                Return True
            End If
        Next
        Return False

    End Function
    ''' <summary>
    ''' Checks the inherited deletedList, so an item removed from the live list can still be found
    ''' here.
    ''' </summary>
    Public Function ContainsDeleted(ByVal objBO As OrderDetailColor) As Boolean
        For Each objItem As OrderDetailColor In deletedList
            If objItem.Equals(objBO) Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Matches on the three key values instead of object equality, so a freshly fetched copy with
    ''' equal keys returns True.
    ''' </summary>
    Public Overloads Function Contains(ByVal vLineID As Integer, ByVal vProductID As Integer, ByVal vOrderID As Integer) As Boolean

        Dim objBO As OrderDetailColor
        For Each objBO In Me.List
            If Object.Equals(objBO.LineID, vLineID) And _
                    Object.Equals(objBO.ProductID, vProductID) And _
                    Object.Equals(objBO.OrderID, vOrderID) Then
                Return True
            End If
        Next

        Return False


    End Function
    ''' <summary>
    ''' The same three-key match, but run against deletedList.
    ''' </summary>
    Public Function ContainsDeleted(ByVal vLineID As Integer, ByVal vProductID As Integer, ByVal vOrderID As Integer) As Boolean
        Dim objBO As OrderDetailColor
        For Each objBO In deletedList
            If Object.Equals(objBO.LineID, vLineID) And _
                Object.Equals(objBO.ProductID, vProductID) And _
                Object.Equals(objBO.OrderID, vOrderID) Then
                Return True
            End If
        Next


        Return False
    End Function

    #End Region

    #Region " Private Constructors "

    ''' <summary>
    ''' All list operations are allowed: remove, new, edit, find and sort.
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

    Friend Shared Function NewOrderDetailColors() As OrderDetailColors
        Return New OrderDetailColors
    End Function

    Public Overloads Shared Function Fetch(ByVal _Filters As VelreLor.BusinessObject.Filters.CXFilters, Optional ByVal nLevel As Integer = 0) As OrderDetailColors
        Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Filters.CriteriaForFilters(GetType(OrderDetailColors), _Filters, nLevel)), OrderDetailColors)
    End Function
    Public Overloads Shared Function Fetch(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As OrderDetailColors
        Return CType(CSLA.DataPortal.Fetch(New VelreLor.BusinessObject.Filters.CriteriaForWhereClause(GetType(OrderDetailColors), strWhereClause, nLevel)), OrderDetailColors)
    End Function
    ''' <summary>
    ''' An unsaved object goes straight into a new collection. A stored one is reloaded through
    ''' filters built from it, at the given nLevel.
    ''' </summary>
    Public Overloads Shared Function Fetch(ByVal obj As OrderDetailColor, Optional ByVal nLevel As Integer = 0) As OrderDetailColors
        Dim objBOs As OrderDetailColors
        If obj.IsNew Then
            objBOs = new OrderDetailColors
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
''' Concrete collection with a public constructor, used both directly and by the factories above.
''' </summary>
<Serializable()> _
Public Class OrderDetailColors
    Inherits OrderDetailColorsBase_

    #Region " Private Constructors "

    Public Sub New()
    End Sub

    #End Region

End Class
