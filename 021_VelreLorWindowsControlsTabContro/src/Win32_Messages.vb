''' <summary>
''' Standard Win32 mouse message numbers, written in decimal.
''' </summary>
Public Enum Win32_Messages
    WM_MOUSEMOVE = 512
    WM_LBUTTONDOWN = 513
    WM_LBUTTONUP = 514
    WM_LBUTTONDBLCLK = 515
End Enum
