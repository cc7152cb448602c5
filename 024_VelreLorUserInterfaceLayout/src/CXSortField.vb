Option Strict On
Option Explicit On

Imports System.Drawing

''' <summary>
''' One entry of a sort or grouping list. It pairs a field name with a SortOrderEnum direction.
''' </summary>
<Serializable()> _
Public Class CXSortField

    Implements ICloneable

    Private mstrFieldName As String
    Private mlngSortOrder As SortOrderEnum
    Private mobjParent As CXSortFields

    Friend Property Parent() As CXSortFields
        Get
            Return mobjParent
        End Get
        Set(ByVal Value As CXSortFields)
            mobjParent = Value
        End Set
    End Property

    ''' <summary>
    ''' Wraps a name that contains any space in brackets. Removing the spaces shortens "Order Date",
    ''' so it becomes "[Order Date]", while "Total" is returned as is. FieldName must be set, since
    ''' Replace is called on it.
    ''' </summary>
    Public ReadOnly Property SafeFieldName() As String
        Get
            If mstrFieldName.Replace(" ", "").Length < mstrFieldName.Length Then
                Return "[" & mstrFieldName & "]"
            Else
                Return mstrFieldName
            End If

        End Get
    End Property

    Public Property FieldName() As String
        Get
            Return mstrFieldName
        End Get
        Set(ByVal Value As String)
            mstrFieldName = Value
        End Set
    End Property

    Public Property SortOrder() As SortOrderEnum
        Get
            Return mlngSortOrder
        End Get
        Set(ByVal Value As SortOrderEnum)
            mlngSortOrder = Value
        End Set
    End Property

    ''' <summary>
    ''' Equality looks only at FieldName, ignoring case. "Name" ascending therefore equals "NAME"
    ''' descending.
    ''' </summary>
    Public Overloads Function Equals(ByVal objFld As CXSortField) As Boolean

        Return String.Compare(FieldName, objFld.FieldName, True) = 0

    End Function

    ''' <summary>
    ''' Private. Instances come from NewSort, which CXSortFields.Add calls.
    ''' </summary>
    Private Sub New()

    End Sub

    Friend Shared Function NewSort() As CXSortField
        Return New CXSortField
    End Function

#Region "ICloneable Members"

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return HelpFunctions.CloneIt(Me)
    End Function

#End Region

End Class
