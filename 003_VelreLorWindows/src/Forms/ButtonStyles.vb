Namespace Forms
    ''' <summary>
    ''' Style of a layout button (CXTButton.Style): a Submenu entry is the group break that
    ''' MenuHelper and ToolbarHelper turn into a separator.
    ''' </summary>
    Public Enum CXButtonStyle
        Submenu = ToolButtonType.tbSeperator
    End Enum

    ''' <summary>
    ''' ToolType of IToolbarService.AddButton: a plain command button.
    ''' </summary>
    Public Enum cxToolbarButtonStyle
        cxButtonCommand = ToolButtonType.tbDefault
    End Enum

    ''' <summary>
    ''' ToolState of IToolbarService.AddButton: a button that is not pushed.
    ''' </summary>
    Public Enum cxButtonState
        cxButtonUnchecked = 0
    End Enum
End Namespace
