''' <summary>
''' Extends IResourceReader, so any implementer must also supply every resource loader.
''' </summary>
Public Interface IApplicationManager
    Inherits IResourceReader
    Function CreateObjectEx(ByVal ObjectName As String) As Object
    Function GetLookup() As Object
    Function GetLayout() As CXLayoutFile
End Interface
