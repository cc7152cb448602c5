Option Strict On
Option Explicit On

Imports System.Collections

''' <summary>
''' Ordered list of CXSortField owned by a CXObjectLay. The same type backs both SortFields and
''' Groups, and the list keeps the order in which fields were added.
''' </summary>
<Serializable()> _
Public Class CXSortFields
    Inherits CollectionBase
    Implements ICloneable

    Private mobjParent As CXObjectLay

    Friend Property Parent() As CXObjectLay
        Get
            Return mobjParent
        End Get
        Set(ByVal Value As CXObjectLay)
            mobjParent = Value
        End Set
    End Property

    ''' <summary>
    ''' An index outside 0 to Count - 1 makes the underlying list throw.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As CXSortField
        Get
            Return CType(List.Item(Index), CXSortField)
        End Get
    End Property

    ''' <summary>
    ''' Returns the first field whose FieldName equals vData under the = operator, or Nothing when
    ''' none matches.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vData As String) As CXSortField
        Get
            Dim objAsFld As CXSortField

            For Each objAsFld In List
                If objAsFld.FieldName = vData Then Return objAsFld
            Next

            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Creates the field, points its Parent at this list, then appends it. A FieldName already
    ''' present is not rejected, so callers check Contains first when duplicates matter.
    ''' </summary>
    Friend Function Add() As CXSortField
        Dim objFld As CXSortField = CXSortField.NewSort()

        objFld.Parent = Me
        List.Add(objFld)

        Return objFld

    End Function

    ''' <summary>
    ''' Compares by FieldName ignoring case through CXSortField.Equals. SortOrder plays no part.
    ''' </summary>
    Public Overloads Function Contains(ByVal objFld As CXSortField) As Boolean
        Dim objAsFld As CXSortField

        For Each objAsFld In List
            If objAsFld.Equals(objFld) Then Return True
        Next

        Return False

    End Function

    Public Overloads Function Contains(ByVal vData As String) As Boolean
        Dim objAsFld As CXSortField

        For Each objAsFld In List
            If objAsFld.FieldName = vData Then Return True
        Next

        Return False
    End Function


    Private Sub New()

    End Sub

    ''' <summary>
    ''' CXObjectLay calls this from its field initializers, passing itself as the owner.
    ''' </summary>
    Friend Shared Function NewSorts(ByVal objLay As CXObjectLay) As CXSortFields
        Dim objAs As New CXSortFields

        objAs.Parent = objLay

        Return objAs

    End Function

#Region "ICloneable Members"

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return HelpFunctions.CloneIt(Me)
    End Function

#End Region

End Class
