Option Strict On
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

Namespace Filters

    ''' <summary>
    ''' Holds only leaf filters or only nested CXFilters, as decided by the first item, and joins
    ''' their conditions with AND or OR into one WHERE clause; nested collections go inside
    ''' parentheses, giving grouped conditions.
    ''' </summary>
    <Serializable()> _
    Public Class CXFilters

        Inherits System.Collections.CollectionBase
        Implements ICloneable

        Public Enum AndOrTypeConstants
            atAND = 0
            atOR
            ' Other name the program uses
            cxFilterOr = atOR
        End Enum

        ''' <summary>
        ''' Position of this collection within its parent, set by OnInsert and renumbered by
        ''' OnRemoveComplete. A leaf filter receives it as FilterIndex when there is no command;
        ''' with one, it receives the command's parameter count, so two conditions on one column
        ''' get parameters of their own.
        ''' </summary>
        Private mintIndex As Integer
        Private mintAndOrOper As AndOrTypeConstants = AndOrTypeConstants.atAND

        Public Sub New()
        End Sub

        Public Property AndOrOper() As AndOrTypeConstants
            Get
                Return mintAndOrOper
            End Get
            Set(ByVal Value As AndOrTypeConstants)
                mintAndOrOper = Value
            End Set
        End Property

        Public Property Index() As Integer
            Get
                Return mintIndex
            End Get
            Set(ByVal Value As Integer)
                mintIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Looks only at the first item; an empty collection is neither kind, so it accepts the
        ''' first Add of either kind.
        ''' </summary>
        Public ReadOnly Property IsCollection() As Boolean
            Get
                If Me.Count = 0 Then
                    Return False
                End If

                If TypeOf Me.Item(0) Is CXFilters Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        Public Function Add(ByVal value As CXFilterBase) As Integer
            If Me.IsCollection Then
                Dim x As New System.Exception("This is a collection filter collection.")

                Throw x
            End If

            Return Me.List.Add(value)
        End Function
        ''' <summary>
        ''' Allowed when empty or already holding nested collections; a collection of leaf filters
        ''' rejects it.
        ''' </summary>
        Public Function Add(ByVal value As CXFilters) As Integer
            If Not Me.IsCollection And Me.Count > 0 Then
                Dim x As New System.Exception("This is a filter collection.")

                Throw x
            End If
            Return Me.List.Add(value)
        End Function

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return Me.InnerList.Item(index)
            End Get
        End Property

        Public Sub Remove(ByVal index As Integer)
            Me.List.Remove(Me.Item(index))
        End Sub

        ''' <summary>
        ''' Each non-empty condition is wrapped in parentheses and joined with the operator, e.g.
        ''' two leaves under AND give " WHERE ( A ) AND ( B )"; when every condition is empty the
        ''' result is an empty string.
        ''' </summary>
        Public Function WhereClause(ByVal strSrcTable As String, ByRef cmd As IDbCommand) As String
            Dim i As Integer
            Dim strAndOr As String

            If Me.AndOrOper = AndOrTypeConstants.atAND Then
                strAndOr = " AND "
            Else
                strAndOr = " Or "
            End If

            Dim strCriteria As String
            Dim a As String = ""
            Dim f As CXFilterBase
            Dim fs As CXFilters
            For i = 0 To Me.Count - 1
                ' The cast to CXFilterBase throws for a nested CXFilters item, and the Catch then
                ' handles that item as a sub-collection.
                Try
                    f = CType(Me.InnerList.Item(i), CXFilterBase)
                    strCriteria = f.WhereClause(strSrcTable, cmd, If(cmd Is Nothing, Index, cmd.Parameters.Count))

                    If strCriteria <> "" Then
                        If a <> "" Then
                            a = a & strAndOr
                        End If
                        a = a & "( " & strCriteria & " )"
                    End If
                Catch When TypeOf Me.InnerList.Item(i) Is CXFilters
                    fs = CType(Me.InnerList.Item(i), CXFilters)
                    strCriteria = fs.WhereClause(strSrcTable, cmd)
                    If strCriteria <> "" Then
                        ' Drops the 7-character " WHERE " prefix the nested call adds, so only its
                        ' joined conditions go inside the parentheses.
                        strCriteria = strCriteria.Substring(7)
                        If a <> "" Then
                            a = a & strAndOr
                        End If
                        a = a & "( " & strCriteria & " )"
                    End If
                End Try
            Next

            If a <> "" Then
                a = " WHERE " & a
            End If

            Return a
        End Function
        ''' <summary>
        ''' Deep copy by BinaryFormatter round trip; every filter and value inside must be
        ''' serializable.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim ms As New MemoryStream
            Dim bf As New BinaryFormatter

            bf.Serialize(ms, Me)
            ms.Position = 0

            Return bf.Deserialize(ms)
        End Function

        Public Overrides Function ToString() As String
            ' Builds the text against the table name DataTable with no command, so no parameters
            ' are created.
            Return Me.WhereClause("DataTable", CType(Nothing, IDbCommand))
        End Function

        ''' <summary>
        ''' CollectionBase passes the position being inserted at, so a nested collection added third
        ''' gets Index 2.
        ''' </summary>
        Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
            If TypeOf value Is CXFilters Then
                CType(value, CXFilters).Index = index
            End If
        End Sub

        Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
            Dim i As Integer
            For i = index To Me.Count - 1
                If TypeOf Me.InnerList.Item(i) Is CXFilters Then
                    CType(Me.InnerList.Item(i), CXFilters).Index = i
                End If
            Next
        End Sub
    End Class
End Namespace
