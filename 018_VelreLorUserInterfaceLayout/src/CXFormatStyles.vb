Imports System.Collections

<Serializable()> Public Class CXFormatStyles
  Inherits CollectionBase
  Implements ICloneable

  'Parent
  Friend Property Parent() As CXLayoutFile
    Get
      Return mobjParent
    End Get
    Set(ByVal Value As CXLayoutFile)
      mobjParent = Value
    End Set
  End Property
  Private mobjParent As CXLayoutFile

  ''' <summary>
  ''' An index outside 0 to Count-1 throws from the underlying list rather than returning Nothing.
  ''' </summary>
  Default Public ReadOnly Property Item(ByVal Index As Int32) As CXFormatStyle
    Get
      Return DirectCast(Me.List.Item(Index), CXFormatStyle)
    End Get
  End Property

  ''' <summary>
  ''' Returns the first style whose Name matches by the = operator, or Nothing if none does; Add
  ''' never checks names, so duplicates can exist and only the first is reachable here.
  ''' </summary>
  Default Public ReadOnly Property Item(ByVal vData As String) As CXFormatStyle
    Get
      Dim objStyle As CXFormatStyle
      For Each objStyle In List
        If objStyle.Name = vData Then
          Return objStyle
        End If
      Next
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' Sets Layout to this collection's parent before adding, which is what lets the new style load
  ''' its icons and pictures.
  ''' </summary>
  Friend Function Add() As CXFormatStyle

    Dim NewItem As CXFormatStyle = CXFormatStyle.NewStyle()
    NewItem.Layout = Parent
    List.Add(NewItem)
    Add = NewItem
  End Function

  ''' <summary>
  ''' Uses CXFormatStyle.Equals, which ignores case, whereas Contains(String) and Item(String) use
  ''' =, so the two lookups can disagree on names that differ only in case.
  ''' </summary>
  Public Function Contains(ByVal objFld As CXFormatStyle) As Boolean
    Dim current As CXFormatStyle
    For Each current In List
      If current.Equals(objFld) Then
        Return True
      End If
    Next
    Return False
  End Function

  Public Function Contains(ByVal vData As String) As Boolean
    For Each current As CXFormatStyle In List
      If current.Name = vData Then
        Return True
      End If
    Next
    Return False
  End Function

  Private Sub New()

  End Sub
  Friend Shared Function NewStyles(ByVal objLay As CXLayoutFile) As CXFormatStyles
    Dim objStyles As New CXFormatStyles
    objStyles.Parent = objLay
    Return objStyles

  End Function
  Public Function Clone() As Object Implements System.ICloneable.Clone
    Return CloneIt(Me)
  End Function
End Class
