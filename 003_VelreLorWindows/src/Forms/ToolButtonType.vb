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
    Radio = tbButtonGroup
    CheckLeft = tbCheck
    CheckRight = tbCheck
    MenuRoot = tbMenu
    MdiChildListMenu = tbWindowList
End Enum 'ToolButtonType


End Namespace
