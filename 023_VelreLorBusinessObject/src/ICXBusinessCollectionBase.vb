Imports VelreLor.BusinessObject.Filters

''' <summary>
''' Contract of the business collections
''' </summary>
Public Interface ICXBusinessCollectionBase

    ''' <summary>
    ''' Every member is read-only or a function, so this contract only lets callers query a
    ''' collection.
    ''' </summary>
    ReadOnly Property BusinessType() As System.Type

    ''' <summary>
    ''' Takes a property name and a key value and returns an Integer.
    ''' </summary>
    Function FindObject(ByVal PropertyName As String, ByVal Key As Object) As Integer

    ''' <summary>
    ''' Has the same name and type as in ICXBusinessBase.
    ''' </summary>
    ReadOnly Property DBCommandTimeOut() As Integer

    Function CurrentUserLimits() As CXFilters

End Interface
