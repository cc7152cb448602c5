' Abstract base for collections of BusinessBaseDerived children that keeps each child linked to
' the collection and to a shared lookup object. Adding a child through the list marks it as a
' child, hands it the current lookup and sets its parent. Removing a child marks it deleted.
' Saving walks the deleted children before the live ones, either on a shared connection and
' transaction or through one DataPortal call per child. Fetching loads rows by filters or a where
' clause after a read check on BusinessType.
Imports VelreLor.BusinessObject.Filters
Imports CSLA
''' <summary>
''' The lookup field is NonSerialized, so a copy sent through the DataPortal arrives without one and
''' needs LookupObject set again.
''' </summary>
<Serializable()> _
Public MustInherit Class BusinessCollectionBaseDerived
    Inherits BusinessCollectionBase
    Implements ICXBusinessCollectionBase

#Region " Business Properties "
    'ObjectGraph Lookup
    <NonSerialized()> _
    <NotUndoable()> _
    Private mobjLookupObject As LookupBase
#End Region 'Business Properties

#Region " Business Methods "
    'ObjectGraph Lookup
    Public Overridable Property LookupObject() As LookupBase
        Get
            Return mobjLookupObject
        End Get
        Set(ByVal Value As LookupBase)
            ' Setting the lookup pushes it to every child already in the list, while children
            ' added later receive it in OnInsert.
            mobjLookupObject = Value

            'Assign Lookup to the children
            Dim objChild As BusinessBaseDerived
            For Each objChild In Me
                objChild.LookupObject = mobjLookupObject
            Next
        End Set
    End Property

#End Region 'Business Methods

#Region " Constructor "
    Public Sub New()

    End Sub

    Friend Overloads Sub MarkAsChild()
        MyBase.MarkAsChild()
    End Sub

    Protected Overrides Function OnAddNew() As Object
        Dim objObject As BusinessBaseDerived
        ' Adding through List.Add runs OnInsert, so the new child is marked as a child, gets the
        ' lookup and has its parent set.
        objObject = DirectCast(DataPortal.Create(New Criteria(BusinessType, 0, New Object() {})), BusinessBaseDerived)
        Me.List.Add(objObject)
        Return objObject
    End Function

#End Region


#Region " Save "

    Friend Overloads Sub Update(ByVal cn As System.Data.IDbConnection, ByVal trans As System.Data.IDbTransaction, ByVal IgnoreChildCheck As Boolean)
        Dim child As BusinessBaseDerived

        'Delete
        For Each child In deletedList
            CheckUpdateOK(child)
            SaveObject(child, cn, trans)
        Next
        ' Clearing after the loop stops a later save from processing the same deletions again.
        deletedList.Clear()

        'Update/Insert
        For Each child In List
            ' Live children are saved after deletions, on the same connection and transaction.
            CheckUpdateOK(child)
            SaveObject(child, cn, trans)
        Next

    End Sub
#End Region

#Region " Virtual Properties "
    ''' <summary>
    ''' Derived classes supply the child type, which OnAddNew and DataPortal_Fetch both use.
    ''' </summary>
    Public Overridable ReadOnly Property BusinessType() As System.Type Implements ICXBusinessCollectionBase.BusinessType
        Get

        End Get
    End Property

    Public Overridable ReadOnly Property DBCommandTimeOut() As Integer Implements ICXBusinessCollectionBase.DBCommandTimeOut
        Get

        End Get
    End Property
#End Region


#Region " Business Collection Methods "

#Region " ToSting "

    ''' <summary>
    ''' Defaults to ToString, and derived collections can override it for display text.
    ''' </summary>
    Public Overridable Function ToDisplay() As String
        Return ToString()
    End Function

#End Region

#Region " Find Items "
    Public Function FindObject(ByVal PropertyName As String, ByVal Key As Object) As Integer Implements ICXBusinessCollectionBase.FindObject
        Return DBFunctions.FindObject(Me, PropertyName, Key)
    End Function
#End Region


    ''' <summary>
    ''' Unlike Update, each savable child goes through its own DataPortal.Update call instead of a
    ''' shared transaction, and unsavable ones are skipped.
    ''' </summary>
    Protected Overrides Sub DataPortal_Update()
        Dim child As BusinessBase
        'Delete
        For Each child In deletedList
            If child.IsSavable Then
                DataPortal.Update(child)
            End If
        Next
        deletedList.Clear()
        'Update/Insert
        For Each child In List
            If child.IsSavable Then
                DataPortal.Update(child)
            End If
        Next
    End Sub

#End Region

#Region " Collection Behaviors "

    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
        ' While sorting, the whole body is skipped, base insert included, so reordering does not
        ' re-mark or re-parent children.
        If Not Me.ActivelySorting Then
            Dim BusinessObject As BusinessBaseDerived
            BusinessObject = DirectCast(value, BusinessBaseDerived)
            BusinessObject.MarkAsChild()
            BusinessObject.LookupObject = LookupObject
            MyBase.OnInsert(index, value)
            ' The parent is set only after the base insert has accepted the item.
            BusinessObject.SetParent(Me)
            BusinessObject = Nothing
        End If
    End Sub
#End Region

#Region " Fetch "
    Protected Overrides Sub DataPortal_Fetch(ByVal Criteria As Object)
        ' Filter criteria are merged with the current user's limits before loading, and
        ' where-clause criteria pass through unchanged. Any other criteria type loads nothing.
        CheckReadOK(BusinessType.Name)
        If TypeOf Criteria Is CriteriaForFilters Then
            Dim myCriteria As CriteriaForFilters
            myCriteria = CType(Criteria, CriteriaForFilters)
            LoadObject(Me, AddUserLimits(myCriteria.Filters, Me), myCriteria.Level)
        ElseIf TypeOf Criteria Is CriteriaForWhereClause Then
            Dim myCriteria As CriteriaForWhereClause
            myCriteria = CType(Criteria, CriteriaForWhereClause)
            LoadObject(Me, myCriteria.WhereClause, myCriteria.Level)
        End If


    End Sub
#End Region

#Region " Delete "
    Protected Overrides Sub DataPortal_Delete(ByVal Criteria As Object)

    End Sub
#End Region

#Region " Functions "
    ''' <summary>
    ''' Builds filters from the property values of a single business object.
    ''' </summary>
    Protected Shared Function MakeFilters(ByVal objBO As BusinessBase) As CXFilters
        Return ObjectToFilters(objBO)
    End Function
#End Region

#Region " Parent "
    ''' <summary>
    ''' NotUndoable keeps the parent link from being rolled back by an undo.
    ''' </summary>
    <NotUndoable()> _
    Dim mParent As BusinessBaseDerived

    Friend Sub SetParent(ByVal parent As BusinessBaseDerived)
        mParent = parent

    End Sub


    Public Function GetParent() As BusinessBaseDerived
        Return mParent
    End Function
#End Region


    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
        MyBase.OnRemove(index, value)
        'Mark the object as deleted so it will be permanently removed.
        DirectCast(value, BusinessBaseDerived).MarkDeleted()
    End Sub

#Region " Users and Permissions "
    Protected Overridable Function CurrentUserLimits() As CXFilters Implements ICXBusinessCollectionBase.CurrentUserLimits

    End Function
#End Region

End Class
