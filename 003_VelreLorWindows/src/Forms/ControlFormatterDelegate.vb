Imports System.Windows.Forms
Imports VelreLor.UserInterface.Layout
Imports System.Drawing
Namespace Forms
    ''' <summary>
    ''' Applies a font and back and fore colors to an edit control, with the matching CXField passed
    ''' alongside.
    ''' </summary>
    Public Delegate Sub ControlFormatterDelegate(ByVal EditControl As Control, ByVal fFont As Font, ByVal fBackColor As Color, ByVal fForeColor As Color, ByVal objFld As CXField)
    ''' <summary>
    ''' Companion signature that only sets whether a control is locked.
    ''' </summary>
    Public Delegate Sub ControlStatusFormatterDelegate(ByVal EditControl As Control, ByVal Locked As Boolean)
End Namespace
