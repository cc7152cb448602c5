Option Explicit On
Option Strict On

Partial Public Class frmOrderDetail

    ''' <summary>
    ''' MyBase.New runs first. This InitializeComponent only creates the components container,
    ''' which Dispose releases when disposing.
    ''' </summary>
    Public Sub New()

        'This call is required by the Windows Form Designer.
        Call InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
