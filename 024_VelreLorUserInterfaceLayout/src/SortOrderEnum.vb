''' <summary>
''' Explicit values give ascending 1, none 0 and descending -1, regardless of declaration order.
''' </summary>
Public Enum SortOrderEnum
	soSortAscending = 1
	soSortNone = 0
	soSortDescending = -1
End Enum
