Option Strict Off

Imports VelreLor.UserInterface

''' <summary>
''' Ordered collection of navigation bar items tied to one layout file, which the items use to
''' resolve captions and images.
''' </summary>
<Serializable()> _
Public Class CXSWItems
    Inherits System.Collections.CollectionBase
    Implements ICloneable

    Private mobjParent As CXLayoutFile

    Friend Property Parent() As CXLayoutFile
        Get
            Parent = mobjParent
        End Get
        Set(ByVal Value As CXLayoutFile)
            mobjParent = Value
        End Set
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As CXSWItem
        Get
            Item = CType(List.Item(Index), CXSWItem)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal vData As String) As CXSWItem
        Get
            Dim objFld As CXSWItem

            For Each objFld In List
                ' Linear search with the = operator that returns the first item whose ItemKey
                ' matches, or Nothing; Contains(CXSWItem) compares keys ignoring case instead.
                If objFld.ItemKey = vData Then
                    Item = objFld
                    Exit Property
                End If
            Next
            Item = Nothing
        End Get
    End Property

    ''' <summary>
    ''' The only factory for items; it sets the item's Parent so ItemCaptionText and the image
    ''' properties can reach the layout file.
    ''' </summary>
    Friend Function Add() As CXSWItem
        Dim objFld As CXSWItem

        'create a new object
        objFld = CXSWItem.NewSWItem
        objFld.Parent = Me

        List.Add(objFld)
        Add = objFld
        objFld = Nothing
    End Function

    Public Function Contains(ByVal objFld As CXSWItem) As Boolean
        Dim objTemp As CXSWItem

        For Each objTemp In List
            ' Compares by ItemKey through CXSWItem.Equals, not by reference.
            If objTemp.Equals(objFld) Then Return True
        Next
        Return False
    End Function

    Public Function Contains(ByVal vData As String) As Boolean
        Dim objFld As CXSWItem

        For Each objFld In List
            If objFld.ItemKey = vData Then Return True
        Next
        Return False
    End Function

    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The private constructor together with this factory ensures every collection has its layout
    ''' file set when it is created.
    ''' </summary>
    Friend Shared Function NewSWItems(ByVal objLay As CXLayoutFile) As CXSWItems
        Dim objTemp As CXSWItems

        objTemp = New CXSWItems
        objTemp.Parent = objLay
        Return objTemp
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        Clone = HelpFunctions.CloneIt(Me)
    End Function

End Class
