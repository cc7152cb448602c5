Imports System.Resources
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Data.SqlClient


Imports CSLA
Imports CSLA.Core
Imports CSLA.Server

Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject.CustomAttribute
Imports VelreLor.BusinessObject.Security


<Serializable()> _
Public MustInherit Class ReadOnlyCollectionBaseDerived
Inherits CSLA.ReadOnlyCollectionBase
Implements ICXBusinessCollectionBase

#Region "Custom Method"

''' <summary>
''' The getter is empty, so it yields Nothing unless a derived collection overrides it;
''' AddNewItem passes this type into the creation criteria.
''' </summary>
Public Overridable ReadOnly Property BusinessType() As Type Implements ICXBusinessCollectionBase.BusinessType
    Get

    End Get
End Property

' Use to find object in the current collection.  (For web business control)
Public Function FindObject(ByVal PropertyName As String, _
ByVal Key As Object) As Integer Implements ICXBusinessCollectionBase.FindObject
    ' Delegates the search to DBFunctions.FindObject.
    Return DBFunctions.FindObject(Me, PropertyName, Key)
End Function

''' <summary>
''' Creates one item through the data portal with a level-0 criteria that carries no property
''' pairs, then unlocks the read-only list just long enough to append it, so the collection
''' stays locked against other changes.
''' </summary>
Friend Function AddNewItem() As Object

    'Add default values 
    Dim newCriteria As Criteria = New Criteria(Me.BusinessType, 0)
    Dim newObj As ReadOnlyBaseDerived = CType(CSLA.DataPortal.Create(newCriteria), ReadOnlyBaseDerived)

    Me.Locked = False
    Me.List.Add(newObj)
    Me.Locked = True

    Return newObj
End Function

#End Region

End Class
