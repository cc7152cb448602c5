Imports System.Xml.Serialization

<Serializable()> _
Public Class CXConditions
	Inherits CollectionBase
	Implements System.ICloneable
	''' <summary>
	''' Layout file whose FormatStyles each condition's FormatStyle reads.
	''' </summary>
	Private mobjParent As CXLayoutFile
	Friend Property Parent() As CXLayoutFile
		Get
			Parent = mobjParent
		End Get
		Set(ByVal Value As CXLayoutFile)
			mobjParent = Value
		End Set
	End Property

	Default Public ReadOnly Property Item(ByVal Index As Integer) As CXCondition
		Get
			Item = List.Item(Index)
		End Get
	End Property


	''' <summary>
	''' Returns the first condition whose Name equals vData by =, otherwise Nothing.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal vData As String) As CXCondition
		Get
			Dim TmpItem As CXCondition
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
	''' Creates a condition with no Parent, then sets Parent before appending so FormatStyle can
	''' resolve.
	''' </summary>
	Friend Function Add() As CXCondition
		' erzeugt neues Element und gibt Referenz darauf zureck
		Dim NewMember As CXCondition
		NewMember = CXCondition.NewCondition
		NewMember.Parent = Me
		' Member der Collection hinzufügen
		List.Add(NewMember)
		' neu erzeugten Member zurückgeben
		Add = NewMember
	End Function

	''' <summary>
	''' Adds the given instance itself, not a copy: its Parent is overwritten with this collection,
	''' so a condition still held by another collection resolves styles through this collection's
	''' layout file.
	''' </summary>
	Friend Function Add(ByVal CopyFrom As CXCondition) As CXCondition
		CopyFrom.Parent = Me
		' Member der Collection hinzufügen
		List.Add(CopyFrom)
		Add = CopyFrom
	End Function

	''' <summary>
	''' Uses CXCondition.Equals, which ignores case; the String overload uses = instead.
	''' </summary>
	Public Function Contains(ByVal objFld As CXCondition) As Boolean
		Dim item As CXCondition
		For Each item In Me.List
			If item.Equals(objFld) Then
				Contains = True
				Exit Function
			End If
		Next
		Contains = False
	End Function

	Public Function Contains(ByVal vData As String) As Boolean
		Dim obj As CXCondition
		For Each obj In Me.List
			If obj.Name = vData Then
				Contains = True
				Exit Function
			End If
		Next obj
		Contains = False
	End Function

	Private Sub New()
		' initialisiert neues Objekt (privat von NewConditions aufgerufen)
	End Sub

	''' <summary>
	''' The only way to create this collection, since New is Private; it sets Parent to the given
	''' layout file.
	''' </summary>
	Friend Shared Function NewConditions(ByVal objLay As CXLayoutFile) As CXConditions
		' erzeugt neue Collection mit Verweis auf das erzeugende Objekt
		Dim TmpCollection As New CXConditions
		TmpCollection.Parent = objLay
		NewConditions = TmpCollection
	End Function

	Public Function Clone() As Object Implements System.ICloneable.Clone
		Return HelpFunctions.CloneIt(Me)
	End Function
End Class
