''' <summary>
''' spmBrowse is 0, so it is the default of an unset value.
''' </summary>
Public Enum CXStartupMode
	spmBrowse
	spmSearch
	spmEdit
	spmEditAll
	spmPGBrowse 'Page Browse
	Collection
	Listing
	' Other names the program uses for the search mode
	Search = spmSearch
	CXInSearchMode = spmSearch
	CXSearchList = spmSearch
	CXStartupSearch = spmSearch
	csjSearchMode = spmSearch

End Enum
