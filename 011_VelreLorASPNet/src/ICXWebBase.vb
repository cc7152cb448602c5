''' <summary>
''' What a control needs from the page or portal module that hosts it: the application root, the
''' business type the host shows, and the proxy that holds the layout and the string tables.
''' CXSearch walks up from itself to the first host that implements it.
''' </summary>
Public Interface ICXWebBase
    Function GetRoot() As String
    ReadOnly Property ObjectType() As System.Type
    ReadOnly Property Proxy() As VelreLor.UserInterface.Layout.IApplicationManager
End Interface
