Imports System.Drawing

Namespace Forms
    ''' <summary>
    ''' GetMarginWidth gives the margin size in pixels as an Integer; Draw paints inside rcDraw,
    ''' with rightToLeft passed for mirrored layouts.
    ''' </summary>
    Public Interface ITextBoxMarginCustomisePainter
        Function GetMarginWidth() As Integer
        Sub Draw(ByVal gfx As Graphics, ByVal rcDraw As Rectangle, ByVal rightToLeft As Boolean)
    End Interface
End Namespace
