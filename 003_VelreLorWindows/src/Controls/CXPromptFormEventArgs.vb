Imports VelreLor.UserInterface.Layout
Imports VelreLor.BusinessObject.Filters
Imports VelreLor.BusinessObject
Imports VelreLor.Windows.Forms
Imports VelreLor.Windows.Forms.Search

Namespace Controls
''' <summary>
''' Event data for a prompt form, carrying the chosen search filters in its public _filters field.
''' </summary>
Public Class CXPromptFormEventArgs
    Inherits EventArgs

    Public _filters As CXFilters
End Class
End Namespace
