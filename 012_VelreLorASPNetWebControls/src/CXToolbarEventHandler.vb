''' <summary>
''' Signature for toolbar event handlers, which receive a CXToolbarEventArgs.
''' </summary>
Public Delegate Sub CXToolbarEventHandler(ByVal sender As Object, ByVal e As CXToolbarEventArgs)
