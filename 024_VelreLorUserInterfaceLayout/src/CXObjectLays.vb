Option Strict On
Option Explicit On

Imports System.Collections


''' <summary>
''' Ordered collection of CXObjectLay owned by a layout file. Members reach the layout file's
''' resources, format styles and icons through this Parent.
''' </summary>
<Serializable()> _
Public Class CXObjectLays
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
    ''' An index outside 0 to Count - 1 makes the underlying list throw.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As CXObjectLay
        Get
            Return CType(List.Item(Index), CXObjectLay)
        End Get
    End Property

    ''' <summary>
    ''' Returns the first layout whose Name equals vData under the = operator, or Nothing when none
    ''' matches. CXSWItem passes its ItemKey here and reads members straight from the result.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vData As String) As CXObjectLay
        Get
            Dim objAsFld As CXObjectLay

            For Each objAsFld In List
                If objAsFld.Name = vData Then Return objAsFld
            Next

            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Creates the layout, points its Parent here, then appends it. A Name already present is not
    ''' rejected.
    ''' </summary>
    Friend Function Add() As CXObjectLay
        Dim objFld As CXObjectLay = CXObjectLay.NewObject()

        objFld.Parent = Me
        List.Add(objFld)

        Return objFld

    End Function

    ''' <summary>
    ''' Compares names ignoring case through CXObjectLay.Equals, so a different instance with the
    ''' same name counts as contained.
    ''' </summary>
    Public Overloads Function Contains(ByVal objFld As CXObjectLay) As Boolean
        Dim objAsFld As CXObjectLay

        For Each objAsFld In List
            If objAsFld.Equals(objFld) Then Return True
        Next

        Return False

    End Function

    Public Overloads Function Contains(ByVal vData As String) As Boolean
        Dim objAsFld As CXObjectLay

        For Each objAsFld In List
            If objAsFld.Name = vData Then Return True
        Next

        Return False
    End Function


    Private Sub New()

    End Sub

    ''' <summary>
    ''' The owning layout file is required when the collection is built, since every member resolves
    ''' its captions and styles through it.
    ''' </summary>
    Friend Shared Function NewObjects(ByVal LayoutFile As CXLayoutFile) As CXObjectLays
        Dim objAs As New CXObjectLays

        objAs.Parent = LayoutFile

        Return objAs

    End Function

#Region "ICloneable Members"

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return HelpFunctions.CloneIt(Me)
    End Function

#End Region

End Class
