Imports System.ComponentModel


''' <summary>
''' Lets a property grid show a BusinessCollectionBaseDerived value as a text summary while keeping
''' it expandable.
''' </summary>
Public Class BaseCollectionObjectConverter
    Inherits ExpandableObjectConverter

    Public Overrides Function ConvertTo( _
        ByVal context As ITypeDescriptorContext, _
        ByVal culture As Globalization.CultureInfo, _
        ByVal value As Object, _
        ByVal destType As Type) _
    As Object

        ' A string is produced only when a string is asked for and the value is a
        ' BusinessCollectionBaseDerived.
        If destType Is GetType(String) AndAlso TypeOf value Is BusinessCollectionBaseDerived Then
            Dim obj As BusinessCollectionBaseDerived = CType(value, BusinessCollectionBaseDerived)

            ' Unlike BaseObjectConverter, which uses ToShortDescription, this uses ToDisplay.
            Return obj.ToDisplay()
        End If

        ' Any other pair is left to ExpandableObjectConverter.
        Return MyBase.ConvertTo(context, culture, value, destType)

    End Function

End Class
