''' <summary>
''' fcLeft is 0, so CXFormatStyle's explicit fcLeft default equals the type default.
''' </summary>
Public Enum FieldControlAlignEnum
	fcLeft
	fcCenter
	fcRight
	' Other names the program uses for the same alignments
	Left = fcLeft
	AlignLeft = fcLeft
	Center = fcCenter
	AlignCenter = fcCenter
	Right = fcRight
	AlignRight = fcRight
End Enum
