Namespace Global.VelreLor.Windows.Controls

    ''' <summary>
    ''' A menu entry with an image that carries its own key; MenuService.MenuClicked reports a click
    ''' on one with its Key and Tag.
    ''' </summary>
    Public Class CXImageMenu
        Inherits System.Windows.Forms.ToolStripMenuItem

        Private mstrKey As String

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal Key As String, ByVal Caption As String, ByVal Img As System.Drawing.Image)
            MyBase.New(Caption, Img)
            mstrKey = Key
            Me.Name = Key
        End Sub

        Public Property Key() As String
            Get
                Return mstrKey
            End Get
            Set(ByVal Value As String)
                mstrKey = Value
            End Set
        End Property

    End Class

End Namespace
