' Abstract base for CSLA read-only business objects. Each data-portal method first calls a
' DBFunctions permission check with the type name, then hands the loading to DBFunctions.
' Subclasses supply the matching collection type, command timeout and string resources, and
' IsReadOK gives a per-property read check.
Imports Csla.Core
Imports VelreLor.BusinessObject.Filters
Imports System.Threading
Imports VelreLor.BusinessObject.Security
Imports System.Resources

<Serializable()> _
Public MustInherit Class ReadOnlyBaseDerived
    Inherits Csla.ReadOnlyBase
    Implements VelreLor.BusinessObject.ICXBusinessBase

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Empty getter returns Nothing unless overridden. DataPortal_FetchList2 needs a real type
    ''' here.
    ''' </summary>
    Public Overridable ReadOnly Property BusinessCollectionType() As System.Type Implements VelreLor.BusinessObject.ICXBusinessBase.BusinessCollectionType
        Get
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 unless overridden.
    ''' </summary>
    Public Overridable ReadOnly Property DBCommandTimeOut() As Integer Implements ICXBusinessBase.DBCommandTimeOut
        Get
        End Get
    End Property

    Protected MustOverride ReadOnly Property StringResourceManager() As ResourceManager

    ''' <summary>
    ''' Only under custom authentication is the property checked. The current thread principal must
    ''' then be a CXBusinessPrincipal, or the cast throws.
    ''' </summary>
    Protected Function IsReadOK(ByVal PropertyName As String) As Boolean
        If DBFunctions.IsCustomAuthentication() Then
            Dim cxPri As CXBusinessPrincipal = CType(Thread.CurrentPrincipal, CXBusinessPrincipal)
            If cxPri.ReadPropertyOK(Me.GetType, PropertyName) Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    Protected Overridable Sub DataPortal_Create(ByVal Criteria As Object)
        DBFunctions.CheckCreateOK(Me.GetType.Name)
    End Sub
    Protected Overridable Overloads Function DataPortal_FetchList2(ByVal strWhereClause As String, ByVal nLevel As Integer) As BusinessCollectionBaseDerived

        Dim bc As Object
        DBFunctions.CheckReadOK(Me.GetType.Name)
        ' Passing True allows a non-public constructor on the collection type.
        bc = Activator.CreateInstance(Me.BusinessCollectionType, True)

        DBFunctions.LoadObject(CType(bc, BusinessCollectionBaseDerived), strWhereClause, nLevel, False)

        Return CType(bc, BusinessCollectionBaseDerived)
    End Function

    Protected Overrides Sub DataPortal_Fetch(ByVal Criteria As Object)

        DBFunctions.CheckReadOK(Me.GetType.Name)
        ' Criteria must be the Criteria class, or the cast throws.
        DBFunctions.LoadObject(Me, CType(Criteria, Criteria), False)

    End Sub

    Protected Overridable Overloads Function DataPortal_FetchDataSet(ByVal filters As CXFilters, ByVal nLevel As Integer) As DataSet
        DBFunctions.CheckReadOK(Me.GetType.Name)
        Dim ds As New DataSet

        DBFunctions.LoadDataSet(ds, Me.GetType, filters, nLevel, Nothing, False)
        Return ds
    End Function

    Protected Overridable Overloads Function DataPortal_LoadRelatedChildren(ByVal PropertyName As String, _
                            Optional ByVal nLevel As Integer = 0) As Object
        ' Loads the children into the named property, then reads that property back as the result.
        DBFunctions.LoadRelatedChildren(Me, PropertyName, nLevel)
        Return DBFunctions.GetObjectValue(Me, PropertyName)
    End Function
End Class
