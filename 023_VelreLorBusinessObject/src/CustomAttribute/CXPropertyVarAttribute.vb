Imports CSLA
Namespace CustomAttribute
    ''' <summary>
    ''' Use to describe a business class property 
    ''' </summary>
    ''' <remarks></remarks>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)> _
    Public Class CXPropertyVarAttribute
        Inherits Attribute

        ''' <summary>
        ''' Return the dbFieldAttribut correponding to this business property var
        ''' </summary>
        ''' <param name="curType">Business Class Type</param>
        ''' <param name="PropName">Property Name</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDBFieldAttribute(ByVal curType As System.Type, ByVal PropName As String) As CXDBFieldAttribute
            Dim pi As System.Reflection.PropertyInfo = GetLinkedProperty(curType, PropName)
            If pi Is Nothing Then Return Nothing
            Dim attributes() As CXDBFieldAttribute = CType(pi.GetCustomAttributes(GetType(CXDBFieldAttribute), True), CXDBFieldAttribute())
            If UBound(attributes) > -1 Then
                Return attributes(0)
            End If
            Return Nothing
        End Function

        Public Shared Function IsDateType(ByVal curType As System.Type, ByVal PropName As String) As Boolean
            Dim pi As System.Reflection.PropertyInfo = GetLinkedProperty(curType, PropName)
            If pi Is Nothing Then Return False
            Return IsDateTypeAttribute.IsDateType(pi)
        End Function

        ''' <summary>
        ''' Return the linked Business Class Property of this Var Property
        ''' </summary>
        ''' <param name="curType">Business Class Type</param>
        ''' <param name="PropName">Property Name</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetLinkedProperty(ByVal curType As System.Type, ByVal PropName As String) As System.Reflection.PropertyInfo
            Dim mType As Type = GetType(BusinessBase)
            'We need to browse the hierarchy in order to find the DBFieldAttribute
            '(only the first present DBFieldAttribut will be considered)
            Do
                'Determine all object type in the hierarchy
                Dim pi As System.Reflection.PropertyInfo = curType.GetProperty(PropName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If (pi Is Nothing) = False Then
                    If CXDBFieldAttribute.IsDBField(pi) Then Return pi
                End If
                curType = curType.BaseType
            Loop While curType IsNot mType
            Return Nothing
        End Function

        Public Shared Function GetPropertyVarAttribute(ByVal Field As System.Reflection.FieldInfo) As CXPropertyVarAttribute
            Dim attributes() As Object = Field.GetCustomAttributes(GetType(CXPropertyVarAttribute), True)
            If UBound(attributes) > -1 Then
                Dim dbAttrib As CXPropertyVarAttribute = CType(attributes(0), CXPropertyVarAttribute)
                Return dbAttrib
            End If
            Return Nothing
        End Function

        Public PropertyName As String

        Public Sub New()
        End Sub

        ' The second argument of the positional form is not kept.
        Public Sub New(ByVal PropertyName As String, ByVal IsReadOnly As Boolean)
            Me.PropertyName = PropertyName
        End Sub

    End Class
End Namespace
