Option Strict Off
Imports System.Collections

<Serializable()> Public Class CXFields
  Inherits System.Collections.CollectionBase
  Implements ICloneable

  ''Parent
  Private mobjParent As CXObjectLay

  ''' <summary>
  ''' Set by NewFields; each CXField climbs through this to reach its layout-wide ancestors.
  ''' </summary>
  Friend Property Parent() As CXObjectLay
    Get
      Return mobjParent
    End Get
    Set(ByVal Value As CXObjectLay)
      mobjParent = Value
    End Set
  End Property

  Default Public ReadOnly Property Item(ByVal Index As Int32) As CXField
    Get
      Return DirectCast(List.Item(Index), CXField)
    End Get
  End Property

  ''' <summary>
  ''' Matches FieldName case-insensitively by lowering both sides and returns the first match or
  ''' Nothing; a stored field whose FieldName is Nothing throws NullReferenceException when
  ''' reached, as does a Nothing argument.
  ''' </summary>
  Default Public ReadOnly Property Item(ByVal FieldName As String) As CXField
    Get
      For Each objFld As CXField In List
        If objFld.FieldName.ToLower = FieldName.ToLower Then
          Return objFld
        End If
      Next objFld
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' Same rule as Item(String), applied to dbName.
  ''' </summary>
  Public ReadOnly Property ItemByDbFieldName(ByVal FieldName As String) As CXField
    Get
      For Each objFld As CXField In List
        If objFld.dbName.ToLower = FieldName.ToLower Then
          Return objFld
        End If
      Next objFld
      Return Nothing
    End Get
  End Property

  Friend Function Add() As CXField

    Dim NewItem As CXField = CXField.NewField()
    NewItem.Parent = Me
    List.Add(NewItem)
    Add = NewItem

  End Function

  ''' <summary>
  ''' Attaches the given instance itself, not a copy: its Parent is reassigned to this collection
  ''' even if the instance is still listed in another.
  ''' </summary>
  Friend Function Add(ByVal CopyFrom As CXField) As CXField

    CopyFrom.Parent = Me
    List.Add(CopyFrom)
    Add = CopyFrom

  End Function

  ''' <summary>
  ''' Delegates to CXField.Equals, which matches FieldName ignoring case.
  ''' </summary>
  Public Function Contains(ByVal objFld As CXField) As Boolean
    Dim current As CXField
    For Each current In Me.List
      If current.Equals(objFld) Then
        Return True
      End If
    Next
    Return False
  End Function

  ''' <summary>
  ''' Uses = rather than the lowercase comparison in Item(String), so it follows the project's
  ''' Option Compare setting while Item(String) always ignores case.
  ''' </summary>
  Public Function Contains(ByVal FieldName As String) As Boolean
    For Each objFld As CXField In Me.List
      If objFld.FieldName = FieldName Then
        Return True
      End If
    Next objFld
    Return False
  End Function


  Private Sub New()

  End Sub
  Friend Shared Function NewFields(ByVal objLay As CXObjectLay) As CXFields
    Dim objFlds As New CXFields
    objFlds.Parent = objLay
    Return objFlds
  End Function

  Public Function Clone() As Object Implements System.ICloneable.Clone
    Return CloneIt(Me)
  End Function
End Class
