Public Partial Class rptEmployeeses
End Class
