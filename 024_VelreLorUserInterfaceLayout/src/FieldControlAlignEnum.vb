''' <summary>
''' fcLeft is 0, so CXFormatStyle's explicit fcLeft default equals the type default.
''' </summary>
Public Enum FieldControlAlignEnum
	fcLeft
	fcCenter
	fcRight
End Enum
