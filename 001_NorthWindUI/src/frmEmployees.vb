''' <summary>
''' The Employees form frmMain.LoadForm creates by name: everything comes from
''' frmEmployeesBase__, as for the other entities' forms.
''' </summary>
Public Class frmEmployees
    Inherits frmEmployeesBase__

    Public Sub New()
        MyBase.New()
    End Sub

End Class
