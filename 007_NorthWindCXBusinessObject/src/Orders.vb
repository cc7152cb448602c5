Imports VelreLor.BusinessObject.CustomAttribute

''' <summary>
''' This is the main class which should be edited to customize the automatically generated "Orders" collection.
''' </summary>
<Serializable()> _
Public Class Orders
    Inherits OrdersBase_

    ''' <summary>
    ''' Public, so NewOrders and the Fetch overload for new orders can construct this type directly.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
