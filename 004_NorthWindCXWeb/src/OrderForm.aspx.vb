''' <summary>
''' The order form page: all behaviour comes from OrderFormBase__.
''' </summary>
Public Class OrderForm
    Inherits OrderFormBase__
End Class

''' <summary>
''' The order-detail form page: all behaviour comes from OrderDetailFormBase__.
''' </summary>
Public Class OrderDetailForm
    Inherits OrderDetailFormBase__
End Class
