<Serializable()> Public Class CXCondition
  Implements ICloneable

  'The parent object
  Friend Property Parent() As CXConditions
    Get
      Return mobjParent
    End Get
    Set(ByVal Value As CXConditions)
      mobjParent = Value
    End Set
  End Property
  ''' <summary>
  ''' FormatStyle reads Parent.Parent, so both this parent and its own parent must be set before a
  ''' style can be resolved.
  ''' </summary>
  Private mobjParent As CXConditions

  Private mstrName As String
  'The name
  Public Property Name() As String
    Get
      Name = mstrName
    End Get
    Set(ByVal Value As String)
      mstrName = Value
    End Set
  End Property

  Private mlngOperator As coConditionOperatorEnum
  ''' <summary>
  ''' The brackets are needed because Operator is a Visual Basic keyword.
  ''' </summary>
  Public Property [Operator]() As coConditionOperatorEnum
    Get
      [Operator] = mlngOperator
    End Get
    Set(ByVal Value As coConditionOperatorEnum)
      mlngOperator = Value
    End Set
  End Property

  ''' <summary>
  ''' Value1 and Value2 hold any object; this class never checks their types against Operator.
  ''' </summary>
  Private mvntValue1 As Object
  Public Property Value1() As Object
    Get
      Value1 = mvntValue1
    End Get
    Set(ByVal Value As Object)
      mvntValue1 = Value
    End Set
  End Property

  Private mvntValue2 As Object
  Public Property Value2() As Object
    Get
      Value2 = mvntValue2
    End Get
    Set(ByVal Value As Object)
      mvntValue2 = Value
    End Set
  End Property

  Private mstrFormat As String
  Friend Property FormatName() As String
    Get
      Return mstrFormat
    End Get
    Set(ByVal Value As String)
      mstrFormat = Value
    End Set
  End Property

  ''' <summary>
  ''' Resolves FormatName against the FormatStyles two Parent levels up, not four as in CXField.
  ''' An unset name returns Nothing before the parent chain is touched, and an unknown name also
  ''' gives Nothing.
  ''' </summary>
  Public ReadOnly Property FormatStyle() As CXFormatStyle
    Get
      If mstrFormat = "" Then
        Return Nothing
      Else
        Dim objStyles As CXFormatStyles = Parent.Parent.FormatStyles
        If objStyles.Contains(FormatName) Then
          Return objStyles(FormatName)
        Else
          Return Nothing
        End If
      End If
    End Get
  End Property

  Private Sub New()
  End Sub

  ''' <summary>
  ''' Compares Name ignoring case; objFld must not be Nothing.
  ''' </summary>
  Public Overloads Function Equals(ByVal objFld As CXCondition) As Boolean

    Return (String.Compare(Name, objFld.Name, True) = 0)

  End Function

  ''' <summary>
  ''' Returns a condition with no Parent; the owning collection has to set it.
  ''' </summary>
  Friend Shared Function NewCondition() As CXCondition
    Dim objCondition As New CXCondition

    Return objCondition

  End Function

#Region "Implements ICloneable"

  ''' <summary>
  ''' Returns Object as ICloneable requires; cast the result back to CXCondition.
  ''' </summary>
  Public Function Clone() As Object Implements System.ICloneable.Clone
    Clone = CloneIt(Me)
  End Function

#End Region


End Class
