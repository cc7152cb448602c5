Imports CSLA

Namespace CustomAttribute
    ''' <summary>
    ''' This attribute can be applied to any variable
    ''' that has the DBFieldAttribute.  Variables marked with the
    ''' NullValue value can be written to a database as the NullValue
    ''' to indicate that the DBField is set to a null value.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> _
    Public Class NullValueAttribute
        Inherits Attribute

        Public NullValue As Object
        Public Sub New(ByVal aNullValue As String)
            NullValue = aNullValue
        End Sub
        Public Sub New(ByVal aNullValue As Single)
            NullValue = aNullValue
        End Sub
        Public Sub New(ByVal aNullValue As Guid)
            NullValue = aNullValue
        End Sub
        Public Sub New(ByVal aNullValue As Decimal)
            NullValue = aNullValue
        End Sub
        Public Sub New(ByVal aNullValue As Double)
            NullValue = aNullValue
        End Sub
        Public Sub New(ByVal aNullValue As Int64)
            NullValue = aNullValue
        End Sub
        Public Sub New(ByVal aNullValue As Integer)
            NullValue = aNullValue
        End Sub
        Public Sub New(ByVal aNullValue As Int16)
            NullValue = aNullValue
        End Sub

        ''' <summary>
        ''' Gets the NullValueAttribute for this property.
        ''' </summary>
        ''' <param name="Field">
        ''' The Property to check.
        ''' </param>
        ''' <remarks></remarks>
        Public Shared Function GetNullValueAttribute(ByVal Field As System.Reflection.PropertyInfo) As NullValueAttribute
            Dim attributes() As Object = Field.GetCustomAttributes(GetType(NullValueAttribute), True)
            If UBound(attributes) > -1 Then
                Dim nullAttrib As NullValueAttribute = CType(attributes(0), NullValueAttribute)
                Return nullAttrib
            End If
            Return Nothing
        End Function

    End Class
End Namespace
