' Abstract base for CSLA read-only collections of ReadOnlyBaseDerived items. DataPortal_Fetch
' checks read permission for the item type, then loads through DBFunctions using either filter
' criteria or a where clause, each with a level. New items are created through the data portal and
' appended while the list is briefly unlocked. Subclasses supply BusinessType, which both fetching
' and item creation depend on.
Imports Csla.Core
Imports VelreLor.BusinessObject.Filters

<Serializable()> _
Public MustInherit Class ReadOnlyCollectionBaseDerived
    Inherits Csla.ReadOnlyCollectionBase
    Implements VelreLor.BusinessObject.ICXBusinessCollectionBase

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returns Nothing unless overridden.
    ''' </summary>
    Public Overridable ReadOnly Property BusinessType() As System.Type Implements ICXBusinessCollectionBase.BusinessType
        Get
        End Get
    End Property

    Public Overridable ReadOnly Property DBCommandTimeOut() As Integer Implements ICXBusinessCollectionBase.DBCommandTimeOut
        Get
        End Get
    End Property

    Public Function FindObject(ByVal PropertyName As String, ByVal Key As Object) As Integer Implements ICXBusinessCollectionBase.FindObject

        Return DBFunctions.FindObject(Me, PropertyName, Key)

    End Function


    ''' <summary>
    ''' Returns Nothing unless overridden.
    ''' </summary>
    Protected Overridable Function CurrentUserLimits() As CXFilters Implements ICXBusinessCollectionBase.CurrentUserLimits
    End Function
    Friend Function AddNewItem() As Object

        Dim myObj As ReadOnlyBaseDerived

        ' The item is created from a Criteria holding only BusinessType and level 0, with no
        ' name/value pairs.
        myObj = CType(Csla.DataPortal.Create(New Criteria(Me.BusinessType, 0)), ReadOnlyBaseDerived)
        ' The read-only list stays locked against changes, so it is unlocked only around the add.
        Me.Locked = False
        Me.List.Add(myObj)
        Me.Locked = True

        Return myObj

    End Function

    Protected Overrides Sub DataPortal_Fetch(ByVal Criteria As Object)

        Dim filters As CriteriaForFilters
        Dim wc As CriteriaForWhereClause

        Call DBFunctions.CheckReadOK(Me.BusinessType.Name)

        ' Criteria of any other type passes the permission check but loads nothing and raises no
        ' error.
        If TypeOf Criteria Is CriteriaForFilters Then
            filters = CType(Criteria, CriteriaForFilters)
            VelreLor.BusinessObject.DBFunctions.LoadObject(Me, filters.Filters, filters.Level, False)
        ElseIf TypeOf Criteria Is CriteriaForWhereClause Then
            wc = CType(Criteria, CriteriaForWhereClause)
            DBFunctions.LoadObject(Me, wc.WhereClause, wc.Level, False)
        End If

    End Sub

End Class
