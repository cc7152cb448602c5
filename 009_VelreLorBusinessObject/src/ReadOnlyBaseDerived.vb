Imports System.Resources
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Data
Imports System.Data.SqlClient


Imports CSLA
Imports CSLA.Core
Imports CSLA.Server

Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.BusinessObject.Security

<Serializable()> _
Public MustInherit Class ReadOnlyBaseDerived
Inherits ReadOnlyBase
Implements ICXBusinessBase

#Region "Fields"

#End Region

#Region "Properties"

Protected MustOverride ReadOnly Property StringResourceManager() As ResourceManager

''' <summary>
''' Empty getter that yields Nothing unless overridden; the list fetches below instantiate this
''' type, so derived classes must supply it before those calls.
''' </summary>
Public Overridable ReadOnly Property BusinessCollectionType() As Type Implements ICXBusinessBase.BusinessCollectionType
    Get

    End Get
End Property

#End Region

#Region "Can XXX"

''' <summary>
''' Checks read permission per property. The current thread principal, cast to
''' CXBusinessPrincipal, is asked only when DBFunctions reports custom authentication; otherwise
''' every property is readable.
''' </summary>
Protected Function IsReadOK(ByVal PropertyName As String) As Boolean
    If DBFunctions.IsCustomAuthentication() Then
        Dim p As CXBusinessPrincipal = CType(System.Threading.Thread.CurrentPrincipal, CXBusinessPrincipal)
        If p.ReadPropertyOK(Me.GetType(), PropertyName) Then
            Return True
        Else
            Return False
        End If
    End If

    Return True
End Function

#End Region

#Region "Data Access"

''' <summary>
''' Only checks create permission; the Criteria argument is not read.
''' </summary>
Protected Overridable Sub DataPortal_Create(ByVal Criteria As Object)
    Call DBFunctions.CheckCreateOK(Me)
End Sub

Protected Overridable Function DataPortal_FetchList(ByVal Filters As CXFilters, ByVal nLevel As Integer) As ReadOnlyCollectionBaseDerived
    DBFunctions.CheckReadOK(Me)

    Dim objCollection As Object
    ' CreateInstance with nonPublic True lets the collection type keep its constructor
    ' non-public; the object must also derive from ReadOnlyCollectionBaseDerived, or the cast
    ' below throws.
    objCollection = Activator.CreateInstance(Me.BusinessCollectionType, True)
    Dim sortableCollection As SortableCollectionBase = CType(objCollection, ReadOnlyCollectionBaseDerived)
    DBFunctions.LoadObject(sortableCollection, Filters, nLevel, False)

    Return CType(objCollection, ReadOnlyCollectionBaseDerived)
End Function

''' <summary>
''' Same as DataPortal_FetchList, but filters with raw WHERE text and expects
''' BusinessCollectionType to derive from BusinessCollectionBaseDerived.
''' </summary>
Protected Overridable Function DataPortal_FetchList2(ByVal strWhereClause As String, ByVal nLevel As Integer) As BusinessCollectionBaseDerived
    DBFunctions.CheckReadOK(Me)

    Dim objCollection As Object
    objCollection = Activator.CreateInstance(Me.BusinessCollectionType, True)
    Dim sortableCollection As SortableCollectionBase = CType(objCollection, BusinessCollectionBaseDerived)
    DBFunctions.LoadObject(sortableCollection, strWhereClause, nLevel, False)

    Return CType(objCollection, BusinessCollectionBaseDerived)
End Function

' Fetch a current object with its related children and grand children.
Protected Overrides Sub DataPortal_Fetch(ByVal Criteria As Object)
    ' The permission check runs before LoadObject; Criteria must be a Criteria instance, or
    ' the CType throws.
    DBFunctions.CheckReadOK(Me)
    DBFunctions.LoadObject(Me, CType(Criteria, Criteria), False)
End Sub

' Fetch a dataset
Protected Overridable Function DataPortal_FetchDataSet(ByVal filters As CXFilters, ByVal nLevel As Integer) As DataSet
    DBFunctions.CheckReadOK(Me)

    Dim ds As New DataSet
    ' Loads into a fresh DataSet keyed by this object's runtime type, rather than filling the
    ' object itself.
    DBFunctions.LoadDataSet(ds, Me.GetType, filters, nLevel, Nothing, False)
    Return ds
End Function

' Load the children
' Overload me as you need
Protected Overridable Function DataPortal_LoadRelatedChildren(ByVal PropertyName As String, Optional ByVal nLevel As Integer = 0) As Object
    ' Loads the named child property to the given depth, then reads it back so the caller
    ' receives the loaded value.
    DBFunctions.LoadRelatedChildren(Me, PropertyName, nLevel)
    Return DBFunctions.GetObjectValue(Me, PropertyName)
End Function


#End Region

End Class
