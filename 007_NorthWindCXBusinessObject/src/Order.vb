Imports VelreLor.BusinessObject
Imports CSLA
Imports NorthWindCX.BusinessObject.CustomAttribute
Imports NorthWindCX.BusinessObject.Filters
Imports VelreLor.BusinessObject.CustomAttribute


''' <summary>
''' Serializable lets instances be copied across the CSLA data portal.
''' </summary>
<Serializable()> _
Public Class Order
    Inherits OrderBase_

    ''' <summary>
    ''' Protected, so outside code cannot create an Order directly with New.
    ''' </summary>
    Protected Sub New()
        MyBase.new()
    End Sub
End Class
