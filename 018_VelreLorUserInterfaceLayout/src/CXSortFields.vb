Option Strict Off

''' <summary>
''' Ordered list of sort fields belonging to one CXObjectLay; fields are created only through Add.
''' </summary>
<Serializable()> _
Public Class CXSortFields
    Inherits System.Collections.CollectionBase
    Implements ICloneable

    'local variable(s) to hold property value(s)
    Private mobjParent As CXObjectLay

    Friend Property Parent() As CXObjectLay
        Get
            Parent = mobjParent
        End Get
        Set(ByVal Value As CXObjectLay)
            mobjParent = Value
        End Set
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As CXSortField
        Get
            Item = CType(List.Item(Index), CXSortField)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal vData As String) As CXSortField
        Get
            Dim objFld As CXSortField

            ' Duplicate names are not prevented, so only the first of them can be found here.
            For Each objFld In List
                'compare the keys in a case sensitive way
                If objFld.FieldName = vData Then
                    'return the correct item
                    Item = objFld
                    Exit Property
                End If
            Next
            'not found so nothing has to be returned
            Item = Nothing
        End Get
    End Property

    ''' <summary>
    ''' Creates the field through NewSort and links it to this collection. FieldName and SortOrder
    ''' stay unset, so SafeFieldName throws until FieldName is assigned.
    ''' </summary>
    Friend Function Add() As CXSortField
        Dim objFld As CXSortField

        'create a new object
        objFld = CXSortField.NewSort
        objFld.Parent = Me

        'add it to collection
        List.Add(objFld)

        'return the object created
        Add = objFld
        objFld = Nothing
    End Function

    Public Function Contains(ByVal objFld As CXSortField) As Boolean
        Dim objTemp As CXSortField

        For Each objTemp In List
            ' Uses CXSortField.Equals, which ignores case, while Contains(String) and Item(String)
            ' use the = operator.
            If objTemp.Equals(objFld) Then Return True
        Next
        Return False
    End Function

    Public Function Contains(ByVal vData As String) As Boolean
        Dim objFld As CXSortField

        For Each objFld In List
            If objFld.FieldName = vData Then Return True
        Next
        Return False
    End Function

    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Factory that ties the new collection to its CXObjectLay when it is created; the private
    ''' constructor allows no other path.
    ''' </summary>
    Friend Shared Function NewSorts(ByVal objLay As CXObjectLay) As CXSortFields
        Dim objTemp As CXSortFields

        objTemp = New CXSortFields
        objTemp.Parent = objLay

        NewSorts = objTemp
        objTemp = Nothing
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        ' Deep copy through serialization; the parent CXObjectLay is copied along with the fields,
        ' so it must be serializable too.
        Clone = HelpFunctions.CloneIt(Me)
    End Function

End Class
