Imports VelreLor.UserInterface.Layout

Namespace Forms


Public Delegate Sub RefreshCaller()
''' <summary>
''' EditControl is typed as plain Control, so a handler needing list members must cast it.
''' </summary>
Public Delegate Sub LoadComboListDelegate(ByVal EditControl As Control, ByVal dv As System.Data.DataView, ByVal objFld As CXField)

End Namespace
