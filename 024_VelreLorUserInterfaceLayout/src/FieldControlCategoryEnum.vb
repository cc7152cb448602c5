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
	' Other names the program uses for the same categories
	DropDownBox = fcComboListEdit
	LookUp = fcComboListEdit
	ComboBox = fcComboListEdit
	ValueList = fcComboListEdit
	cxFieldControlComboBox = fcComboListEdit
	[Date] = fcCalendar
	DateTime = fcCalendar
	cxFieldControlDatePicker = fcCalendar
	Time = fcTime
	cxFieldControlDateTimePicker = fcTime
	CheckBox = fcCheckBox
	Image = fcPicture
End Enum
