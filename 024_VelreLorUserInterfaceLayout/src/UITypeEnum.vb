''' <summary>
''' utListForm is 0, the value any unset field of this type holds.
''' </summary>
Public Enum UITypeEnum
	utListForm
	utFormOnly
	utListOnly
	Lookup
	BackendOnly
End Enum
