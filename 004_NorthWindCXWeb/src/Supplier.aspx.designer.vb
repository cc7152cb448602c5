Partial Public Class SupplierForm
End Class
