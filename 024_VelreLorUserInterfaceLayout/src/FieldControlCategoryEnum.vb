''' <summary>
''' Sixteen members take values 0 to 15 in order, so inserting one shifts every later value.
''' </summary>
Public Enum FieldControlCategoryEnum
	fcTextEdit
	fcComboListEdit
	fcMaskEdit
	fcCheckBox
	fcCalendar
	fcTime
	fcOptionGroup
	fcGrid
	fcSwitchboard
	fcStatusbar
	fcToolbar
	fcOther
	fcPicture
	fcColorPick
	fcFontPick
	fcLabel
End Enum
