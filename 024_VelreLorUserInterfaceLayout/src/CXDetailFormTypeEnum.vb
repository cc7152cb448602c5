''' <summary>
''' dftMDIChild is 0, so it is this type's default value.
''' </summary>
Public Enum CXDetailFormTypeEnum
	dftMDIChild
	dftModal
End Enum
