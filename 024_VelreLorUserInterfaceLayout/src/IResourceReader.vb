Imports System.Drawing

''' <summary>
''' CXFormatStyle loads icons and bitmaps through this interface, and CXColumnSet loads captions
''' through LoadResStringFromLib.
''' </summary>
Public Interface IResourceReader
	Function LoadResString(ByVal resName As String) As String
	Function LoadResStringFromLib(ByVal resName As String) As String
	Function LoadResIcon(ByVal ResName As String) As Icon
	Function LoadResBMP(ByVal ResName As String) As Image
End Interface
