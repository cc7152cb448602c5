Public Enum MouseBehaviourConstants
    mbMouseDown
    mbMouseUp
    mbMouseMove
End Enum
Public Enum BorderStyleConstants
    bsSingle
    bsNone
End Enum
Public Enum TabPositionEnum
    tpTop
    tpBottom
End Enum

''' <summary>
''' Tells a CXTabStripFormatter which step invoked it, so one formatter can cover adding, selecting
''' and removing tabs.
''' </summary>
Public Enum TabStripFormatTypeConstants
    tfAddTab
    tfSelectTab
    tfRemoveTab
    tfInitAlignment
    tfPropertyChanged
End Enum

Public Delegate Sub CollectionClear()
''' <summary>
''' Gets the position and the item involved, typed as Object so any collection can raise it.
''' </summary>
Public Delegate Sub CollectionChange(ByVal index As Integer, ByVal value As Object)
Public Delegate Sub CXTabPagePropertyChangedHandler(ByVal sender As Object, ByVal e As CXTabPage.CXTabPageEventArgs)
''' <summary>
''' Gets the step, the control and the tab page concerned.
''' </summary>
Public Delegate Sub CXTabStripFormatter(ByVal FormatType As TabStripFormatTypeConstants, ByVal sender As CXTabControl, ByVal tabPage As CXTabPage)

Public Enum CXPropertyEnum
    piImageIndex
    piText
End Enum
