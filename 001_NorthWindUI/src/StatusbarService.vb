Imports VelreLor.Windows.Forms
Public Class StatusbarService
    Implements IStatusBarService

    ''' <summary>
    ''' The bar whose first item link serves as the message panel.
    ''' </summary>
    Private mobjSB As DevExpress.XtraBars.Bar

    Public Sub New(ByVal objSB As DevExpress.XtraBars.Bar)
        MyBase.New()
        mobjSB = objSB
    End Sub

    ''' <summary>
    ''' Only panel 0 is supported, and other indexes are ignored; calling with no arguments shows
    ''' "Ready" on the caption of the bar's first item.
    ''' </summary>
    Public Sub Status(Optional ByVal Msg As String = "Ready", Optional ByVal PanelIndex As Integer = 0) Implements IStatusBarService.Status
        If PanelIndex <> 0 Then Exit Sub
        mobjSB.ItemLinks.Item(0).Item.Caption = Msg

    End Sub


    Public Property Visible() As Boolean Implements IStatusBarService.Visible
        Get
            Return mobjSB.Visible
        End Get
        Set(ByVal Value As Boolean)
            mobjSB.Visible = Value
        End Set
    End Property

End Class
