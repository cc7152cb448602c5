Namespace Forms
Public Enum ToolButtonType
    tbDefault
    tbCheck
    tbButtonGroup
    tbSeperator
    ''' <summary>
    ''' Menu and window-list kinds take fixed values, apart from the others, numbered 0 to 3.
    ''' </summary>
    tbMenu = 98
    tbWindowList = 99
End Enum 'ToolButtonType


End Namespace
