Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Namespace Forms
''' <summary>
''' Reserves a fixed 18-pixel margin and draws a 14-pixel square inside it. The square is filled
''' with Color and outlined with the highlight pen.
''' </summary>
Public Class TextBoxMarginColourPainter
    Implements VelreLor.Windows.Forms.ITextBoxMarginCustomisePainter


    Private m_color As Color = System.Drawing.Color.FromKnownColor(KnownColor.Control)
    Public Property Color() As Color
        Get
            Return m_color
        End Get
        Set(ByVal Value As Color)
            m_color = Value
        End Set
    End Property
    Public Function GetMarginWidth() As Integer Implements VelreLor.Windows.Forms.ITextBoxMarginCustomisePainter.GetMarginWidth
        Return 18
    End Function

    ''' <summary>
    ''' The square sits 2 pixels from the margin's left edge and is centred vertically. For a
    ''' 20-pixel-high area at Y 0, Y becomes 3 and the box spans 3 to 17. The rightToLeft flag is
    ''' not used, so the box always sits at the left.
    ''' </summary>
    Public Sub Draw(ByVal gfx As Graphics, ByVal rcDraw As Rectangle, ByVal rightToLeft As Boolean) Implements VelreLor.Windows.Forms.ITextBoxMarginCustomisePainter.Draw
        Dim innerRect As New Rectangle(rcDraw.Location, rcDraw.Size)
        With innerRect
            .X += 2
            .Y += (.Height - 14) / 2
            .Width = 14
            .Height = 14
        End With

        Dim brush As Brush = New SolidBrush(m_color)
        gfx.FillRectangle(brush, innerRect)
        brush.Dispose()

        gfx.DrawRectangle(SystemPens.Highlight, innerRect)
    End Sub

    Public Sub New(ByVal theColor As Color)
        Color = theColor
    End Sub

End Class
End Namespace
