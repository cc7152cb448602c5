''' <summary>
''' Rule methods follow the CSLA rule signature: each reads the property named in the RuleArgs from
''' the target at run time and returns True when the rule holds and False when it is broken.
''' </summary>
Public Class ValidationRulesBase
#Region " Standard field validation rules "
    ''' <summary>
    ''' Ensures value string property is not empty.
    ''' </summary>
    <CSLA.BrokenRules.Description("The value for {0} is required and can not be zero length")> Public Shared Function rlFieldRequired(ByVal target As Object, ByVal e As CSLA.BrokenRules.RuleArgs) As Boolean

        ' CallByName does a late-bound property get, so the target must expose a readable property
        ' with the name given in e.PropertyName.
        Dim Value As Object = CallByName(target, e.PropertyName, CallType.Get)
        ' A string fails only when it has zero length and a missing value (Nothing) fails; a value
        ' of any other type fails only when it holds DBNull, so a zero number passes.
        If Value Is Nothing OrElse TypeOf Value Is String Then
            Return Len(Value) > 0
        Else
            Return Not IsDBNull(Value)
        End If
    End Function
    ''' <summary>
    ''' Ensures value string length is not longer than certain length.
    ''' </summary>
    <CSLA.BrokenRules.Description("The value for {0} is too long")> Public Shared Function rlMaxFieldLength(ByVal target As Object, ByVal e As CSLA.BrokenRules.RuleArgs) As Boolean

        Dim Value As String = DirectCast(CallByName(target, e.PropertyName, CallType.Get), String)
        ' e must be a MaxLengthArgs or this cast throws; the limit is inclusive, e.g. with
        ' MaxLength 10 a 10-character value passes and an 11-character value is broken.
        Dim Max As Integer = CType(e, MaxLengthArgs).MaxLength
        If Len(Value) <= Max Then
            Return True ' valid
        Else
            Return False ' broken
        End If
    End Function
#End Region

#Region "Utility methods"
    'GetProperty() gets a PropertyInfo object.
    Public Shared Function GetProperty(ByVal ObjectType As Type, ByVal PropertyName As String) As System.Reflection.PropertyInfo
      ' Matches the name case-insensitively against public and non-public instance properties
      ' only, so shared properties are not found; Type.GetProperty returns Nothing when no
      ' property matches.
      Return ObjectType.GetProperty(PropertyName, Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    End Function
    Public Shared Function GetPropertyValue(ByVal obj As Object, ByVal PropertyName As String) As Object
        Try
            Dim pi As System.Reflection.PropertyInfo = GetProperty(obj.GetType(), PropertyName)
            Dim v As Object = pi.GetValue(obj, Nothing)
            Return v
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

End Class

#Region "Arguments"

''' <summary>
''' Carries the limit that rlMaxFieldLength reads; it is set only in the constructors and read-only
''' afterwards.
''' </summary>
Public Class MaxLengthArgs
    Inherits CSLA.BrokenRules.RuleArgs
    Private mMax As Integer
    Public ReadOnly Property MaxLength() As Integer
        Get
            Return mMax
        End Get
    End Property

    Public Sub New(ByVal maxLength As Integer)
        MyBase.New()
        mMax = maxLength
    End Sub

    Public Sub New(ByVal propertyName As String, ByVal maxLength As Integer)
        MyBase.New(propertyName)
        mMax = maxLength
    End Sub
End Class

#End Region
