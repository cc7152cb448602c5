Imports VelreLor.BusinessObject.CustomAttribute

''' <summary>
''' This is the main class which should be edited to customize the automatically generated "OrderDetailSNs" collection.
''' </summary>
<Serializable()> _
Public Class OrderDetailSNs
    Inherits OrderDetailSNsBase_

    ''' <summary>
    ''' Public, so the base class factory and the Fetch overloads can construct this type.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
