Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports CSLA
Imports CSLA.Core

''' <summary>
''' MustInherit with a protected constructor, so instances come from Employeeses, either through
''' NewEmployeeses or through the Fetch overloads.
''' </summary>
<Serializable()> _
Public MustInherit Class EmployeesesBase_
    Inherits BusinessCollectionBaseDerived

#Region " Business Properties and Methods "

    ''' <summary>
    ''' Reports Employees as the type of item this collection holds.
    ''' </summary>
    Public Overrides ReadOnly Property BusinessType() As System.Type
        Get
            Return GetType(Employees)
        End Get
    End Property

    ''' <summary>
    ''' Index is zero-based and is passed straight to List, so an index out of range fails
    ''' there. The result is cast to Employees.
    ''' </summary>
    Default Public Overridable ReadOnly Property Item(ByVal Index As Integer) As Employees
        Get
            Return CType(List.Item(Index), Employees)
        End Get
    End Property

    ''' <summary>
    ''' A linear scan that returns the first item whose EmployeeID equals the key, or Nothing if
    ''' none matches.
    ''' </summary>
    Public Overridable ReadOnly Property ItemByPK(ByVal vEmployeeID As Integer) As Employees
        Get
            For Each objItem As Employees In List
                If Object.Equals(objItem.EmployeeID, vEmployeeID) Then
                    Return objItem
                End If
            Next
            Return Nothing
        End Get
    End Property

    Public Overridable Sub Add(ByVal objBO As Employees)
        AddtoList(objBO)
    End Sub

    ''' <summary>
    ''' The fetch runs first, at level 0. If it fails, the exception propagates and the list is
    ''' left unchanged.
    ''' </summary>
    Public Overridable Sub Add(ByVal vEmployeeID As Integer)
        AddtoList(EmployeesBase_.Fetch(vEmployeeID, 0))
    End Sub

    Protected Overridable Sub AddtoList(ByVal objBO As Employees)
        ' Both Add overloads come through here, so the duplicate check always applies. A
        ' duplicate raises a plain Exception instead of being ignored.
        If Not Contains(objBO) Then
            List.Add(objBO)
        Else
            Throw New Exception("Employees already assigned")
        End If
    End Sub

    Public Overridable Sub Remove(ByVal objBO As Employees)
        List.Remove(objBO)
    End Sub

    Public Overridable Sub Remove(ByVal vEmployeeID As Integer)
        ' Removes only the first item whose EmployeeID matches; if none matches, nothing
        ' happens.
        Dim objItem As Employees
        For Each objItem In List
            If Object.Equals(objItem.EmployeeID, vEmployeeID) Then
                Remove(objItem)
                ' Exiting right after Remove is required, because For Each would fail on its
                ' next step once the list it is enumerating has changed.
                Exit Sub
            End If
        Next
    End Sub

#End Region

#Region " Contains "

    Public Function Contains(ByVal objBO As Employees) As Boolean
        Dim objItem As Employees
        For Each objItem In List
            ' The match uses Employees.Equals, not EmployeeID, so the result depends on how
            ' Employees defines equality.
            If objItem.Equals(objBO) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function ContainsDeleted(ByVal objBO As Employees) As Boolean
        Dim objItem As Employees
        ' Scans deletedList, which is separate from the live List.
        For Each objItem In deletedList
            If objItem.Equals(objBO) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Matches by key value, unlike the object overload above.
    ''' </summary>
    Public Function Contains(ByVal vEmployeeID As Integer) As Boolean
        For Each objItem As Employees In List
            If Object.Equals(objItem.EmployeeID, vEmployeeID) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function ContainsDeleted(ByVal vEmployeeID As Integer) As Boolean
        For Each objItem As Employees In deletedList
            If Object.Equals(objItem.EmployeeID, vEmployeeID) Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region " Constructors "

    ''' <summary>
    ''' All five flags are enabled, so adding, removing, editing, finding and sorting are all
    ''' permitted.
    ''' </summary>
    Protected Sub New()
        AllowRemove = True
        AllowNew = True
        AllowEdit = True
        AllowFind = True
        AllowSort = True
    End Sub

#End Region

#Region " Shared Methods "

    Friend Shared Function NewEmployeeses() As Employeeses
        Return New Employeeses
    End Function

    ''' <summary>
    ''' DataPortal receives a criteria object that carries the collection type, the filters and
    ''' nLevel, and the result is cast back to Employeeses.
    ''' </summary>
    Public Shared Function Fetch(ByVal _Filters As CXFilters, Optional ByVal nLevel As Integer = 0) As Employeeses
        Return CType(DataPortal.Fetch(New CriteriaForFilters(GetType(Employeeses), _Filters, nLevel)), Employeeses)
    End Function

    ''' <summary>
    ''' Same as the filter overload, but the criteria object carries a raw WHERE clause string.
    ''' </summary>
    Public Shared Function Fetch(ByVal strWhereClause As String, Optional ByVal nLevel As Integer = 0) As Employeeses
        Return CType(DataPortal.Fetch(New CriteriaForWhereClause(GetType(Employeeses), strWhereClause, nLevel)), Employeeses)
    End Function

    Public Shared Function Fetch(ByVal obj As Employees, Optional ByVal nLevel As Integer = 0) As Employeeses
        ' A new object is not yet saved, so no query is made for it. It is returned alone in a
        ' collection built in memory.
        If obj.IsNew Then
            Dim col As New Employeeses
            col.Add(obj)
            Return col
        End If
        ' For a saved object, MakeFilters builds the filters from it and the filter overload
        ' runs the fetch.
        Return Fetch(MakeFilters(obj), nLevel)
    End Function

#End Region

End Class
