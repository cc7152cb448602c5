Option Explicit On 

''' <summary>
'''     ComboBox for DataGridComboBoxColumn
'''     Needed because DropDown.ListIndex - Function Index property does 
'''     not work for DatagridComboBoxColumns 
''' </summary>
''' <remarks></remarks>
Public Class DataGridComboBox
    Inherits ComboBox

    ''' <summary>
    ''' Public mutable flag, True for every new instance; any code holding the combo box can set
    ''' it directly.
    ''' </summary>
    Public isInEditOrNavigateMode As Boolean = True

End Class
