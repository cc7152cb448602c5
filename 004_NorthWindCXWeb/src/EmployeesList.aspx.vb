''' <summary>
''' Concrete page class, with all its behaviour inherited from EmployeesListBase__.
''' </summary>
Public Class EmployeesList
    Inherits EmployeesListBase__

End Class
