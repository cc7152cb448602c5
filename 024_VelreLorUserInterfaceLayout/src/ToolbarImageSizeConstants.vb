''' <summary>
''' ti16X16 is 0, the value an unset field of this type holds.
''' </summary>
Public Enum ToolbarImageSizeConstants
	ti16X16
	ti24X24
	ti32X32
	' Other names the program uses for the same sizes
	tbrSmall = ti16X16
	tbrMedium = ti24X24
	tbrLarge = ti32X32
End Enum
