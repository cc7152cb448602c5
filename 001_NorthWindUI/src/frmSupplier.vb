''' <summary>
''' Adds no members; all behaviour comes from frmSupplierBase__.
''' </summary>
Public Class frmSupplier
    Inherits frmSupplierBase__


End Class
