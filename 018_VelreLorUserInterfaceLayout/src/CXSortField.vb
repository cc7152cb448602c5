Option Strict Off

''' <summary>
''' One field of a sort definition: a field name plus a SortOrderEnum direction.
''' </summary>
<Serializable()> _
Public Class CXSortField
    Implements ICloneable

    'local variable(s) to hold property value(s)
    Private mstrFieldName As String 'local copy
    Private mlngSortOrder As SortOrderEnum
    Private mobjParent As CXSortFields

    Friend Property Parent() As CXSortFields
        Get
            Parent = mobjParent
        End Get
        Set(ByVal Value As CXSortFields)
            mobjParent = Value
        End Set
    End Property


    'returns a safe fieldname
    Public ReadOnly Property SafeFieldName() As String
        Get
            ' Removing spaces shortens the string only if it held at least one space, so "Order
            ' Date" becomes "[Order Date]" while "OrderDate" is returned unchanged. Only the space
            ' character counts. FieldName must be set first, because a Nothing name throws here.
            If mstrFieldName.Replace(" ", "").Length < mstrFieldName.Length Then
                SafeFieldName = "[" & mstrFieldName & "]"
            Else
                SafeFieldName = mstrFieldName
            End If
        End Get
    End Property


    Public Property FieldName() As String
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            FieldName = mstrFieldName
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left side of an assignment.
            mstrFieldName = Value
        End Set
    End Property

    Public Property SortOrder() As SortOrderEnum
        Get
            SortOrder = mlngSortOrder
        End Get
        Set(ByVal Value As SortOrderEnum)
            mlngSortOrder = Value
        End Set
    End Property

    Public Function Equals(ByVal objFld As CXSortField) As Boolean
        ' Field names are compared ignoring case, so "Name" and "NAME" are equal; objFld must not
        ' be Nothing.
        Equals = (String.Compare(FieldName, objFld.FieldName, True) = 0)
    End Function

    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The new field has no parent; CXSortFields.Add sets it.
    ''' </summary>
    Friend Shared Function NewSort() As CXSortField
        NewSort = New CXSortField
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        Clone = HelpFunctions.CloneIt(Me)
    End Function

End Class
