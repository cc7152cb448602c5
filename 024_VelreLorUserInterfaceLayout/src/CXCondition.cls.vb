Imports VelreLor.UserInterface.Layout.HelpFunctions
Imports System.Xml.Serialization

''' <summary>
''' One named condition: an operator, up to two operand values and a format style name resolved
''' through the owning layout file.
''' </summary>
<Serializable()> _
Public Class CXCondition
	Implements System.ICloneable
	' Private PropertyVariables
	Private mstrName As String

	Private mlngOperator As coConditionOperatorEnum
	Private mvntValue1 As Object
	Private mvntValue2 As Object
	''' <summary>
	''' Holds only the style name; FormatStyle resolves it on each read, so renaming or removing
	''' that style changes the result.
	''' </summary>
	Private mstrFormat As String

	''' <summary>
	''' Reference to the object that contains this field
	''' </summary>
	Private mobjParent As CXConditions
	Friend Property Parent() As CXConditions
		Get
			Parent = mobjParent
		End Get
		Set(ByVal Value As CXConditions)
			mobjParent = Value
		End Set
	End Property

	''' <summary>
	''' Unique field identification
	''' </summary>
	Public Property Name() As String
		Get
			Name = mstrName
		End Get
		Set(ByVal Value As String)
			mstrName = Value
		End Set
	End Property


	Public Property [Operator]() As coConditionOperatorEnum
		Get
			[Operator] = mlngOperator
		End Get
		Set(ByVal Value As coConditionOperatorEnum)
			mlngOperator = Value
		End Set
	End Property

	Public Property Value1() As Object
		Get
			Value1 = mvntValue1
		End Get
		Set(ByVal Value As Object)
			mvntValue1 = Value
		End Set
	End Property

	Public Property Value2() As Object
		Get
			Value2 = mvntValue2
		End Get
		Set(ByVal Value As Object)
			mvntValue2 = Value
		End Set
	End Property

	Friend Property FormatName() As String
		Get
			FormatName = mstrFormat
		End Get
		Set(ByVal Value As String)
			mstrFormat = Value
		End Set
	End Property

	''' <summary>
	''' Returns Nothing when the name is unset or not found; otherwise it walks Parent
	''' (CXConditions) to the layout file's FormatStyles, and a condition without a Parent throws
	''' there because nothing is caught.
	''' </summary>
	Public ReadOnly Property FormatStyle() As CXFormatStyle
		Get
			' VB's = treats Nothing as equal to an empty string, so an unset name also takes this
			' branch.
			If mstrFormat = "" Then
				FormatStyle = Nothing
			Else
				Dim ramnStyles As CXFormatStyles = mobjParent.Parent.FormatStyles
				' Contains and Item scan with the same = match, so Item cannot return Nothing
				' here.
				If ramnStyles.Contains(FormatName) Then
					FormatStyle = ramnStyles.Item(FormatName)
				Else
					FormatStyle = Nothing
				End If
			End If
		End Get
	End Property

	Private Sub New()
		' initialisiert neues Objekt (privat von NewCondition aufgerufen)
	End Sub

	''' <summary>
	''' Name match with case ignored; CXConditions.Contains(CXCondition) relies on it.
	''' </summary>
	Public Function Equals(ByVal objFld As CXCondition) As Boolean
		Return (String.Compare(Me.Name, objFld.Name, True) = 0)
	End Function


	Friend Shared Function NewCondition() As CXCondition
		'returns a nw CXcondition Object
		Return New CXCondition
	End Function

	Public Function Clone() As Object Implements System.ICloneable.Clone
		Return HelpFunctions.CloneIt(Me)
	End Function
End Class
