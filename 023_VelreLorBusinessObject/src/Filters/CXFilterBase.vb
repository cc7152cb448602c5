' Abstract, serializable base for column filters. Each subclass builds a SQL where fragment for a
' source table and may add parameters to the command it receives by reference, with FilterIndex
' available to keep names distinct. The base holds the column name and a flag for table-qualified
' names. Clone delegates to the subclass's CloneMe.
Option Compare Text
Imports Microsoft.VisualBasic
Imports System.Data

Namespace Filters
<Serializable()> _
Public MustInherit Class CXFilterBase
    Implements System.ICloneable

    Private mstrColumnName As String
    Private mblnColumnNameIncludeTableName As Boolean = False

    Public MustOverride Function WhereClause(ByVal strSrcTable As String, ByRef cmd As IDbCommand, ByVal FilterIndex As Integer) As String
    Protected MustOverride Function CloneMe() As CXFilterBase


    Public Property ColumnNameIncludeTableName() As Boolean
        Get
            Return mblnColumnNameIncludeTableName
        End Get
        Set(ByVal Value As Boolean)
            mblnColumnNameIncludeTableName = Value
        End Set
    End Property

    Public Property ColumnName() As String
        Get
            Dim s As String
            s = mstrColumnName
            Return s
        End Get
        Set(ByVal Value As String)
            mstrColumnName = Value
        End Set
    End Property

    ''' <summary>
    ''' Strips spaces, brackets and dots, so "[Orders].[Order Date]" becomes "OrdersOrderDate". The
    ''' result is usable inside generated names but is no longer a valid column reference.
    ''' </summary>
    Protected Function SafeColumnName() As String
        Dim s As String

        s = Me.ColumnName

        s = Replace(s, " ", "")
        s = Replace(s, "[", "")
        s = Replace(s, "]", "")
        s = Replace(s, ".", "")

        Return s
    End Function

#Region "Clone"

    Public Function Clone() As Object Implements ICloneable.Clone

        Dim myClone As Object
        myClone = Me.CloneMe
        Return myClone
    End Function

#End Region

End Class
End Namespace
