''' <summary>
''' Implicit values make lfLink 0 and lfLookup 1, so lfLink is the default.
''' </summary>
Public Enum LookupFunctionTypeEnum
	lfLink
	lfLookup
End Enum
