Imports System.ComponentModel

''' <summary>
''' Lets a property grid show a BusinessBaseDerived value as one line of text while keeping its
''' child properties expandable.
''' </summary>
Public Class BaseObjectConverter
    Inherits ExpandableObjectConverter

    Public Overrides Function ConvertTo( _
        ByVal context As ITypeDescriptorContext, _
        ByVal culture As Globalization.CultureInfo, _
        ByVal value As Object, _
        ByVal destType As Type) _
    As Object

        ' A string is produced only when both conditions hold; the text comes from
        ' ToShortDescription, not ToString.
        If destType Is GetType(String) AndAlso TypeOf value Is BusinessBaseDerived Then
            Dim obj As BusinessBaseDerived = CType(value, BusinessBaseDerived)
            Return obj.ToShortDescription()
        End If

        ' All other destination types and values fall back to ExpandableObjectConverter.
        Return MyBase.ConvertTo(context, culture, value, destType)

    End Function

End Class
