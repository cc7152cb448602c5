''' <summary>
''' Empty subclass of frmCategoryBase__; its designer only creates the components container.
''' </summary>
Public Class frmCategory

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

End Class
