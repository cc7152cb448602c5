Imports VelreLor.BusinessObject
Imports VelreLor.BusinessObject.Filters
Imports CSLA
Imports CSLA.Core
Imports VelreLor.BusinessObject.CustomAttribute

''' <summary>
''' The concrete collection type. The public constructor lets NewEmployeeses and Fetch create it
''' with New Employeeses.
''' </summary>
<Serializable()> _
Public Class Employeeses
    Inherits EmployeesesBase_

#Region " Constructors "

    Public Sub New()
        MyBase.new()
    End Sub

#End Region
End Class
