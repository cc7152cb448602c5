Imports VelreLor.BusinessObject.CustomAttribute

''' <summary>
''' This is the main class which should be edited to customize the automatically generated "Product" object.
''' </summary>
<Serializable()> _
Public Class Product
    Inherits ProductBase_
#Region "Declarations and Constants"

#End Region
#Region "Properties"

#End Region
#Region "Validation Rules"

#End Region
#Region "Lookup List Methods"

#End Region
#Region "Collection Methods"

#End Region
#Region "Factory Methods"

    ''' <summary>
    ''' Protected, so code outside the class hierarchy obtains instances through the factory
    ''' methods; the ProductBase_ constructor runs first and sets the parent pointers.
    ''' </summary>
    Protected Sub New()
        ' Use NewProduct() function
    End Sub

#End Region
End Class
