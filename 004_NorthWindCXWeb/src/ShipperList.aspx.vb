Option Strict Off
Option Explicit On 

''' <summary>
''' Empty subclass; all list behaviour comes from ShipperListBase__.
''' </summary>
Public Class ShipperList
    Inherits ShipperListBase__

End Class
