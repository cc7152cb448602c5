Imports VelreLor.BusinessObject
''' <summary>
''' All supplier form behaviour is inherited from SupplierFormBase__.
''' </summary>
Public Class SupplierForm
    Inherits SupplierFormBase__

End Class
