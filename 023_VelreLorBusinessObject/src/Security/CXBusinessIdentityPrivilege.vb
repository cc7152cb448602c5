Namespace Security
    ''' <summary>
    ''' Simple class used for Privileges collecction
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CXBusinessIdentityPrivilege
        Public ObjectName As String
        Public ObjectPrivilege As IdentityPrivilegeConstant
        Public Children As CXBusinessIdentityPrivileges
    End Class
End Namespace
