''' <summary>
''' Concrete product form: all controls, binding and formatting come from frmProductBase__, and this
''' class adds only its own component container, disposed with the form.
''' </summary>
Public Class frmProduct
    Inherits frmProductBase__

    Private components As System.ComponentModel.IContainer = Nothing

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' The base constructor has already built every control before this runs.
    ''' </summary>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

End Class
