Imports System.Xml.Serialization

''' <summary>
''' A collection of CXFormatStyle objects.
''' </summary>
<Serializable()> _
Public Class CXFormatStyles
	Inherits CollectionBase
	Implements System.ICloneable
	''' <summary>
	''' Layout file that owns these styles; the CXFormatStyle icon getters reach ApplicationManager
	''' through it, and CXCondition.FormatStyle reads this collection from it.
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

	''' <summary>
	''' Indexes straight into the underlying list; an out-of-range index raises the list's
	''' exception.
	''' </summary>
	Public ReadOnly Property Item(ByVal Index As Integer) As CXFormatStyle
		Get
			Item = List.Item(Index)
		End Get
	End Property

	''' <summary>
	''' Linear scan that returns the first style whose Name matches by =, or Nothing; Add does not
	''' reject duplicate names, so later duplicates are unreachable here.
	''' </summary>
	Public ReadOnly Property Item(ByVal vData As String) As CXFormatStyle
		Get
			Dim TmpItem As CXFormatStyle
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
	''' Creates the style and sets its Parent to this collection before appending it, so every added
	''' style can resolve resources.
	''' </summary>
	Friend Function Add() As CXFormatStyle
		' erzeugt neues Element und gibt Referenz darauf zureck
		Dim NewMember As CXFormatStyle
		NewMember = CXFormatStyle.NewStyle
		NewMember.Parent = Me
		' Member der Collection hinzufügen
		List.Add(NewMember)
		' neu erzeugten Member zurückgeben
		Add = NewMember
	End Function

	''' <summary>
	''' Matches through CXFormatStyle.Equals, which ignores case, whereas Contains(String) and
	''' Item(String) use =, whose case rule follows Option Compare.
	''' </summary>
	Public Function Contains(ByVal objFld As CXFormatStyle) As Boolean
		Dim item As CXFormatStyle
		For Each item In Me.List
			If item.Equals(objFld) Then
				Contains = True
				Exit Function
			End If
		Next
		Contains = False
	End Function

	Public Function Contains(ByVal vData As String) As Boolean
		Dim aStyle As CXFormatStyle
		For Each aStyle In Me.List
            If (aStyle.Name = vData) Then
                Contains = True
                Exit Function
            End If

        Next aStyle
        Contains = False
    End Function


    Private Sub New()
        ' initialisiert neues Objekt (privat von NewStyles aufgerufen)
    End Sub

    Friend Shared Function NewStyles(ByVal objLay As CXLayoutFile) As CXFormatStyles
        ' erzeugt neue Collection mit Verweis auf das erzeugende Objekt
        Dim TmpCollection As New CXFormatStyles
        TmpCollection.Parent = objLay
        NewStyles = TmpCollection
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return HelpFunctions.CloneIt(Me)
    End Function
End Class
