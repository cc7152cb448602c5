Imports System.Xml.Serialization

<Serializable()> _
Public Class CXColumnSets
	Inherits CollectionBase
	Implements System.ICloneable
	''' <summary>
	''' Reference to the object that contains this field
	''' </summary>
	Private mobjParent As CXObjectLay
	''' <summary>
	''' Object layout that owns these sets; CXColumnSet.CaptionText starts its Parent climb here.
	''' </summary>
	Friend Property Parent() As CXObjectLay
		Get
			Parent = mobjParent
		End Get
		Set(ByVal Value As CXObjectLay)
			mobjParent = Value
		End Set
	End Property

	Public ReadOnly Property Item(ByVal Index As Integer) As CXColumnSet
		Get
			Item = List.Item(Index)
		End Get
	End Property

	''' <summary>
	''' Looks up by Key, not Name, using =; returns the first match or Nothing.
	''' </summary>
	Public ReadOnly Property Item(ByVal vData As String) As CXColumnSet
		Get
			Dim TmpItem As CXColumnSet
			For Each TmpItem In List
				If TmpItem.Key = vData Then
					Item = TmpItem
					Exit Property
				End If
			Next TmpItem
			Item = Nothing
		End Get
	End Property

	''' <summary>
	''' Sets Parent before appending so CaptionText can reach the resource reader; duplicate keys
	''' are not rejected.
	''' </summary>
	Friend Function Add() As CXColumnSet
		' creates and returns a reference to a new set item
		Dim NewMember As CXColumnSet
		NewMember = CXColumnSet.NewCXColumnSet
		NewMember.Parent = Me
		List.Add(NewMember)
		Add = NewMember
	End Function

	''' <summary>
	''' Relies on CXColumnSet.Equals, which compares Key with case ignored.
	''' </summary>
	Public Function Contains(ByVal objFld As CXColumnSet) As Boolean
		Dim item As CXColumnSet
		For Each item In Me.List
			If item.Equals(objFld) Then
				Contains = True
				Exit Function
			End If
		Next
		Contains = False
	End Function

	''' <summary>
	''' Returns True only if some set's Key equals vData by =.
	''' </summary>
	Public Function Contains(ByVal vData As String) As Boolean
		Dim obj As CXColumnSet
		For Each obj In Me.List
			If obj.Key = vData Then
				Contains = True
				Exit Function
			End If
		Next obj
		Contains = False
	End Function

	Private Sub New()
		' initialisiert neues Objekt (privat von NewColumnSets aufgerufen)
	End Sub

	''' <summary>
	''' Factory needed because New is Private; it binds the collection to its CXObjectLay.
	''' </summary>
	Friend Shared Function NewColumnSets(ByVal objLay As CXObjectLay) As CXColumnSets
		' returns an empty ColumnSet collection
		Dim TmpCollection As New CXColumnSets
		TmpCollection.Parent = objLay
		NewColumnSets = TmpCollection
	End Function

    ''' <summary>
    ''' Copying is delegated to HelpFunctions.CloneIt; CXColumnSet itself does not implement
    ''' ICloneable.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return HelpFunctions.CloneIt(Me)
    End Function
End Class
