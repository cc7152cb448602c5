' Collects CXDBFieldAttribute objects in a queue and turns them into SQL text: column lists,
' name=placeholder pairs for WHERE and SET clauses, and placeholder lists for VALUES. Every
' builder method empties the queue as it reads it, so one fill yields one fragment. To build
' several fragments from the same fields, fill the queue again or Clone it first. Placeholders
' start with DBFunctions.pMark, which is set to "@" when empty.
Namespace CustomAttribute
    Public Class CXDBFieldSQLHelper
        Inherits Queue

        ''' <summary>
        ''' The builders cast every dequeued item to CXDBFieldAttribute, so anything added through
        ''' the base Object overload must be that type too.
        ''' </summary>
        Overloads Sub Enqueue(ByVal obj As CXDBFieldAttribute)
            MyBase.Enqueue(obj)
        End Sub
        ''' <summary>
        ''' Joins each field's FieldSQL(DBTableName), or FieldOnlySQL when blnFieldOnly is set, with
        ''' ", ", then cuts the final two characters; an empty queue gives "".
        ''' </summary>
        Function FieldSQL(ByVal DBTableName As String, Optional ByVal blnFieldOnly As Boolean = False) As String
            Dim strSQL As String = ""
            Dim dbAttrib As CXDBFieldAttribute


            While Me.Count > 0
                dbAttrib = CType(Me.Dequeue, CXDBFieldAttribute)
                If blnFieldOnly Then
                    strSQL = strSQL & dbAttrib.FieldOnlySQL & ", "
                Else
                    strSQL = strSQL & dbAttrib.FieldSQL(DBTableName) & ", "
                End If
            End While

            If strSQL <> "" Then strSQL = Left(strSQL, Len(strSQL) - 2)
            Return strSQL
        End Function

        Function FieldWhereSQL(ByVal Prefix As String, Optional ByVal strDelimeter As String = ",") As String
            If DBFunctions.pMark = String.Empty Then DBFunctions.pMark = "@"
            Dim strSQL As String = ""
            Dim dbAttrib As CXDBFieldAttribute

            While Me.Count > 0
                dbAttrib = CType(Me.Dequeue, CXDBFieldAttribute)
                strSQL = strSQL & dbAttrib.FieldOnlySQL & "=" & DBFunctions.pMark & Prefix & dbAttrib.SafeDBName & strDelimeter
            End While

            ' Cuts by the delimiter's length, so a multi-character delimiter such as " AND " is
            ' removed whole from the end.
            If strSQL <> "" Then strSQL = Left(strSQL, Len(strSQL) - Len(strDelimeter))
            Return strSQL
        End Function

        Function FieldUpdateSQL(Optional ByVal strDelimeter As String = ",") As String
            If DBFunctions.pMark = String.Empty Then DBFunctions.pMark = "@"
            Dim strSQL As String = ""
            Dim dbAttrib As CXDBFieldAttribute


            While Me.Count > 0
                dbAttrib = CType(Me.Dequeue, CXDBFieldAttribute)
                ' Same pairs as FieldWhereSQL but without a prefix, so placeholder names match the
                ' ones FieldInsertSQL produces.
                strSQL = strSQL & dbAttrib.FieldOnlySQL & "=" & DBFunctions.pMark & dbAttrib.SafeDBName & strDelimeter
            End While

            If strSQL <> "" Then strSQL = Left(strSQL, Len(strSQL) - Len(strDelimeter))
            Return strSQL
        End Function

        Function FieldInsertSQL() As String
            If DBFunctions.pMark = String.Empty Then DBFunctions.pMark = "@"
            Dim strSQL As String = ""
            Dim dbAttrib As CXDBFieldAttribute

            While Me.Count > 0
                dbAttrib = CType(Me.Dequeue, CXDBFieldAttribute)
                ' Only placeholders are emitted, for example "@A, @B", in the same order the
                ' matching column list was queued.
                strSQL = strSQL & DBFunctions.pMark & dbAttrib.SafeDBName & ", "
            End While

            If strSQL <> "" Then strSQL = Left(strSQL, Len(strSQL) - 2)
            Return strSQL
        End Function

        Public Overrides Function Clone() As Object
            ' Queue.Clone is a shallow copy, so both helpers share the attribute objects but each
            ' can be drained on its own.
            Return New CXDBFieldSQLHelper(CType(MyBase.Clone, ICollection))
        End Function

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal Col As ICollection)
            MyBase.New(Col)
        End Sub

    End Class

End Namespace
