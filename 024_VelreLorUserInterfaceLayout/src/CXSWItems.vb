Option Strict On
Option Explicit On

Imports System.Collections

''' <summary>
''' Holds the start-menu entries of a layout file. Each entry keeps a back reference to this
''' collection, and its captions and images reach the layout file through Parent.Parent.
''' </summary>
<Serializable()> _
Public Class CXSWItems
    Inherits CollectionBase
    Implements ICloneable

    Private mobjParent As CXLayoutFile

    Friend Property Parent() As CXLayoutFile
        Get
            Return mobjParent
        End Get
        Set(ByVal Value As CXLayoutFile)
            mobjParent = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets an entry by position. An index outside 0 to Count - 1 makes the underlying list throw
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As CXSWItem
        Get
            Return CType(List.Item(Index), CXSWItem)
        End Get
    End Property

    ''' <summary>
    ''' Returns the first entry whose ItemKey equals vData under the VB = operator, or Nothing when
    ''' none matches. Contains(CXSWItem) instead goes through the case-ignoring Equals.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vData As String) As CXSWItem
        Get
            Dim objAsFld As CXSWItem

            For Each objAsFld In List
                If objAsFld.ItemKey = vData Then Return objAsFld
            Next

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Entries are made here. Parent is set before the entry is appended, so its display properties
    ''' can resolve through this collection. A key already in the list is not rejected.
    ''' </summary>
    Friend Function Add() As CXSWItem
        Dim objFld As CXSWItem = CXSWItem.NewSWItem()

        objFld.Parent = Me
        List.Add(objFld)

        Return objFld

    End Function

    ''' <summary>
    ''' Matches by ItemKey ignoring case through CXSWItem.Equals. So a different instance keyed
    ''' "ORDERS" counts as contained when "Orders" is present.
    ''' </summary>
    Public Overloads Function Contains(ByVal objFld As CXSWItem) As Boolean
        Dim objAsFld As CXSWItem

        For Each objAsFld In List
            If objAsFld.Equals(objFld) Then Return True
        Next

        Return False

    End Function

    Public Overloads Function Contains(ByVal vData As String) As Boolean
        Dim objAsFld As CXSWItem

        For Each objAsFld In List
            If objAsFld.ItemKey = vData Then Return True
        Next

        Return False
    End Function



    Private Sub New()

    End Sub

    ''' <summary>
    ''' The owning layout file is required when the collection is built, because every entry's
    ''' resource and icon lookups depend on it.
    ''' </summary>
    Friend Shared Function NewSWItems(ByVal objLay As CXLayoutFile) As CXSWItems
        Dim objAs As New CXSWItems

        objAs.Parent = objLay

        Return objAs

    End Function

#Region "ICloneable Members"

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return HelpFunctions.CloneIt(Me)
    End Function

#End Region

End Class
