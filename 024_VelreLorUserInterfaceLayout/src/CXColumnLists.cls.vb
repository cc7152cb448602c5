Imports System.Xml.Serialization

<Serializable()> _
Public Class CXColumnLists
	Inherits CollectionBase
	Implements System.ICloneable
	''' <summary>
	''' Reference to the object that contains this field
	''' </summary>
	Private mobjParent As CXObjectLay
	''' <summary>
	''' Object layout that owns these lists; CXColumnList.FieldColumns reaches its Columns through
	''' this link.
	''' </summary>
	Friend Property Parent() As CXObjectLay
		Get
			Parent = mobjParent
		End Get
		Set(ByVal Value As CXObjectLay)
			mobjParent = Value
		End Set
	End Property

	''' <summary>
	''' Zero-based index into the CollectionBase list.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal Index As Integer) As CXColumnList
		Get
			Item = List.Item(Index)
		End Get
	End Property

	''' <summary>
	''' Linear scan by Name with =; returns the first match, or Nothing when there is none.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vData As String) As CXColumnList
		Get
			Dim TmpItem As CXColumnList
			For Each TmpItem In List
				If TmpItem.Name = vData Then
					Item = TmpItem
					Exit Property
				End If
			Next TmpItem
			Item = Nothing
		End Get
	End Property

	''' <summary>
	''' Sets Parent before appending, because FieldColumns fails on Me.Parent.Parent without it;
	''' duplicate names are accepted.
	''' </summary>
	Friend Function Add() As CXColumnList
		' erzeugt neues Element und gibt Referenz darauf zureck
		Dim NewMember As CXColumnList
		NewMember = CXColumnList.NewColumnList
		NewMember.Parent = Me
		List.Add(NewMember)
		Add = NewMember
	End Function

	''' <summary>
	''' Uses CXColumnList.Equals, which ignores case, unlike the String overload's = match.
	''' </summary>
	Public Function Contains(ByVal objFld As CXColumnList) As Boolean
		Dim item As CXColumnList
		For Each item In Me.List
			If item.Equals(objFld) Then
				Contains = True
				Exit Function
			End If
		Next
		Contains = False
	End Function

	Public Function Contains(ByVal vData As String) As Boolean
		Dim obj As CXColumnList
		For Each obj In Me.List
			If obj.Name = vData Then
				Contains = True
				Exit Function
			End If
		Next obj
		Contains = False
	End Function

	Private Sub New()
		' initialisiert neues Objekt (privat von NewColumnLists aufgerufen)
	End Sub

	''' <summary>
	''' The only way to create this collection, since New is Private; it binds the collection to the
	''' given CXObjectLay.
	''' </summary>
	Friend Shared Function NewColumnLists(ByVal objLay As CXObjectLay) As CXColumnLists
		' erzeugt neue Collection mit Verweis auf das erzeugende Objekt
		Dim TmpCollection As New CXColumnLists
		TmpCollection.Parent = objLay
		NewColumnLists = TmpCollection
	End Function

    ''' <summary>
    ''' Delegates copying to HelpFunctions.CloneIt and adds no Parent adjustment.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return HelpFunctions.CloneIt(Me)
    End Function
End Class
