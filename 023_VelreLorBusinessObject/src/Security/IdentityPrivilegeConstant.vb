Namespace Security
''' <summary>
''' Each member is a separate bit, so rights combine with Or; ipRead Or ipWrite gives 6.
''' </summary>
<Flags()> _
Public Enum IdentityPrivilegeConstant
    ipWrite = 2
    ipRead = 4
    ipInsert = 8
    ipDelete = 16
End Enum
End Namespace
