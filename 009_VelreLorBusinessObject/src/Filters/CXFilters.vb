Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Namespace Filters
#Region " Class CXFilters "

''' <summary>
''' Holds either leaf filters, which WhereClause joins with AND, or nested CXFilters groups, which
''' it joins with OR, but never both; the first item decides which.
''' </summary>
<Serializable()> _
Public Class CXFilters
    Inherits System.Collections.CollectionBase
    Implements ICloneable


#Region "Fields"
    Private mintIndex As Integer
#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Properties"


    ''' <summary>
    ''' The group's position in its parent, set by OnInsert. Leaf filters take it as their
    ''' parameter index when there is no command; with one, they take the command's parameter
    ''' count, so every parameter name is distinct.
    ''' </summary>
    Public Property Index() As Integer
        ' The same filter may appear in different filters
        ' Filters are invloved as group with a logical OR between filters
        Get
            Return Me.mintIndex
        End Get
        Set(ByVal value As Integer)
            Me.mintIndex = value
        End Set
    End Property

    Public ReadOnly Property IsCollection() As Boolean
        Get
            If Count = 0 Then
                Return False
            End If
            Return TypeOf (Me.Item(0)) Is CXFilters
        End Get
    End Property

#End Region

#Region "Methods"
    Public Overloads Function Add(ByVal value As CXFilterBase) As Integer
        If Me.IsCollection Then
            Dim ex As New Exception("This is a collection filter collection.")
            Throw ex
        Else
            Return MyBase.List.Add(value)
        End If
    End Function

    ''' <summary>
    ''' Refuses a group once leaf filters are present; an empty collection accepts either kind
    ''' first.
    ''' </summary>
    Public Overloads Function Add(ByVal value As CXFilters) As Integer
        If Not Me.IsCollection And Count > 0 Then
            Dim ex As New Exception("This is a filter collection.")
            Throw ex
        Else
            Return MyBase.List.Add(value)
        End If
    End Function

    Default Public ReadOnly Property Item(ByVal index As Integer) As Object
        Get
            Return Me.InnerList(index)
        End Get
    End Property

    Public Sub Remove(ByVal index As Integer)
        MyBase.List.Remove(Me.Item(index))
    End Sub

    Public Function WhereClause(ByVal strSrcTable As String, ByRef cmd As IDbCommand) As String
        Dim whr As String
        Dim i As Integer
        Dim strWhere As String = ""
        For i = 0 To Me.Count - 1
            Dim f As CXFilterBase
            Try
                f = CType(Me.InnerList(i), CXFilterBase)
                whr = f.WhereClause(strSrcTable, cmd, If(cmd Is Nothing, Me.Index, cmd.Parameters.Count))
                If whr <> "" Then
                    If strWhere <> "" Then
                        strWhere &= " AND "
                    End If
                    strWhere &= "(" & whr & ")"
                End If
            Catch When TypeOf Me.InnerList(i) Is CXFilters
                Dim fs As CXFilters
                fs = CType(Me.InnerList(i), CXFilters)
                whr = fs.WhereClause(strSrcTable, cmd)
                If whr <> "" Then
                    'Remove " WHERE " from the beginning
                    whr = whr.Substring(7)
                    If strWhere <> "" Then
                        strWhere &= " Or "
                    End If
                    strWhere &= "(" & whr & ")"
                End If
            End Try
        Next
        If strWhere <> "" Then
            strWhere = " WHERE " & strWhere
        End If

        Return strWhere
    End Function
    ''' <summary>
    ''' Deep copy by BinaryFormatter round trip, including nested groups and their filters.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim ms As New MemoryStream
        Dim f As New BinaryFormatter
        f.Serialize(ms, Me)
        ms.Position = 0
        Return f.Deserialize(ms)
    End Function

    ''' <summary>
    ''' Renders the condition text against the table name DataTable with no command, so no
    ''' parameters are created.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.WhereClause("DataTable", Nothing)
    End Function

    ''' <summary>
    ''' CollectionBase calls this before inserting, with the position the item will take; for Add
    ''' that position is the current count.
    ''' </summary>
    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
        If TypeOf value Is CXFilters Then
            CType(value, CXFilters).Index = index
        End If
    End Sub

    ''' <summary>
    ''' Keeps each remaining group's Index equal to its position after a removal, so a group
    ''' added later does not share an Index with a sibling.
    ''' </summary>
    Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
        Dim i As Integer
        For i = index To Me.Count - 1
            If TypeOf Me.InnerList(i) Is CXFilters Then
                CType(Me.InnerList(i), CXFilters).Index = i
            End If
        Next
    End Sub

#End Region

End Class


#End Region

End Namespace
