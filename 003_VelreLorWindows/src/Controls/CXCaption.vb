#Region "Imports Statements"

Imports System.ComponentModel

#End Region

Namespace Controls

''' <summary>
''' Caption bar control that paints, in order, a background fill, a one-pixel raised outline, an
''' inset caption area in CaptionBackColor, then its text and/or image; every appearance setter
''' calls Invalidate so a change repaints at once.
''' </summary>
Public Class CXCaption

#Region "Class Data"

  ''' <summary>
  ''' Inset in pixels between the outer outline and the caption fill; zero or a negative value falls
  ''' back to an inset of 1 pixel in OnPaint.
  ''' </summary>
  Private mintBorderSize As Integer = 2
  Private mclrCaptionBackColor As Color = SystemColors.ControlDark

  Private mobjImage As Image = Nothing

#End Region

#Region "Properties"

  Public Property Image() As Image
    Get
      Return mobjImage
    End Get
    Set(ByVal Value As Image)
      mobjImage = Value
      Invalidate()
    End Set
  End Property
  Public Property BorderSize() As Integer
    Get
      Return mintBorderSize
    End Get
    Set(ByVal Value As Integer)
      mintBorderSize = Value
      Invalidate()
    End Set
  End Property
  Public Property CaptionBackColor() As Color
    Get
      Return mclrCaptionBackColor
    End Get
    Set(ByVal Value As Color)
      mclrCaptionBackColor = Value
      Invalidate()
    End Set
  End Property

#End Region

  Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
    MyBase.OnPaint(e)


    Dim g As System.Drawing.Graphics = e.Graphics

    Dim sbrh As SolidBrush
    sbrh = New SolidBrush(BackColor)
    Dim rcClient As Rectangle
    rcClient = MyBase.DisplayRectangle
    g.FillRectangle(sbrh, rcClient)
    sbrh.Dispose()

    ' The top and left edges take the first color and the bottom and right edges ControlDark,
    ' which gives the raised look.
    Draw3dRect(g, rcClient, ColorTranslator.FromOle(&H80000014), SystemColors.ControlDark)

    ' Example: a 100x24 control with BorderSize 2 gives a caption area at (2,2) of size 96x20;
    ' with BorderSize 0 or -3 it would be (1,1) of size 98x22.
    If BorderSize > 0 Then
      rcClient.Inflate(-Me.BorderSize, -Me.BorderSize)
    Else
      rcClient.Inflate(-1, -1)
    End If

    sbrh = New SolidBrush(Me.CaptionBackColor)
    g.FillRectangle(sbrh, rcClient)
    sbrh.Dispose()

    Dim HasText As Boolean = False
    Dim HasImage As Boolean = Not Me.Image Is Nothing

    Dim szText As Size = New Size(0, 0)
    ' VB string comparison treats Nothing as empty, so a Nothing Text also leaves HasText False.
    If Text <> String.Empty And Text <> "" Then
      HasText = True
      Dim sz As SizeF = g.MeasureString(Text, Me.Font)
      ' CType rounds the measured size to the nearest integer, with halves going to the even
      ' number.
      szText = New Size(CType(sz.Width, Integer), CType(sz.Height, Integer))
    End If

    Dim w As Integer = 0, h As Integer = 0
    If HasImage Then
      Dim size As SizeF = Me.Image.PhysicalDimension
      w = CInt(size.Width)
      h = CInt(size.Height)
      ' An image wider or taller than the inset caption area stops painting after the fill, so
      ' neither the image nor the text is drawn; a 32-pixel-high image in the 20-high area above
      ' hits this.
      If w > rcClient.Width Or h > rcClient.Height Then
        'Bail -- we don't fit into the caption bounds
        Exit Sub
      End If
    End If


    Dim x, y As Integer
    ' Vertical centering uses the whole control height, not the inset area; example: Height 24 and
    ' text height 11 give y = CInt(6.5) = 6. With both parts present the text starts 2 pixels
    ' right of the image.
    If HasText And Not HasImage Then
      x = BorderSize + 8
      y = CInt((Me.Height - szText.Height) / 2)
      DrawText(g, Text, x, y)
    ElseIf HasImage And Not HasText Then
      x = CInt((Me.Width - w) / 2)
      y = CInt((Me.Height - h) / 2)
      DrawImage(g, Image, x, y)
    ElseIf HasText And HasImage Then
      x = BorderSize + 8
      y = CInt((Me.Height - h) / 2)
      DrawImage(g, Image, x, y)
      x += w + 2
      y = CInt((Me.Height - szText.Height) / 2)
      DrawText(g, Text, x, y)
    End If

  End Sub

  ''' <summary>
  ''' Creates and disposes a brush in ForeColor on every call; protected so subclasses can draw
  ''' extra text the same way.
  ''' </summary>
  Protected Sub DrawText(ByVal g As Graphics, ByVal Text As String, ByVal x As Integer, ByVal y As Integer)
    Dim sbrh As SolidBrush
    sbrh = New SolidBrush(Me.ForeColor)
    g.DrawString(Text, Me.Font, sbrh, New PointF(x, y))
    sbrh.Dispose()
  End Sub

  ''' <summary>
  ''' Draws at the image's PhysicalDimension, the same size OnPaint uses for its fit check and
  ''' centering.
  ''' </summary>
  Protected Sub DrawImage(ByVal g As Graphics, ByVal Image As Image, ByVal x As Integer, ByVal y As Integer)
    Dim dl, dt As Integer
    Dim size As SizeF = Image.PhysicalDimension
    dl = CInt(size.Width)
    dt = CInt(size.Height)
    g.DrawImage(Image, x, y, dl, dt)
  End Sub

#Region "Overridden Properties"

  Public Overrides Property BackColor() As Color
    Get
      Return MyBase.BackColor
    End Get
    Set(ByVal Value As Color)
      MyBase.BackColor = Value
      Invalidate()
    End Set
  End Property
  Public Overrides Property ForeColor() As Color
    Get
      Return MyBase.ForeColor
    End Get
    Set(ByVal Value As Color)
      MyBase.ForeColor = Value
      Invalidate()
    End Set
  End Property
  ''' <summary>
  ''' Browsable(True) makes Text show in the property grid, so a caption can be set at design time.
  ''' </summary>
  <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Overrides Property Text() As String
    Get
      Return MyBase.Text
    End Get
    Set(ByVal Value As String)
      MyBase.Text = Value
      Invalidate()
    End Set
  End Property

#End Region

  Public Sub New()
    MyBase.New()

    'This call is required by the Component Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

  ''' <summary>
  ''' Draws four one-pixel strips; the top and left strips are one pixel shorter so the right and
  ''' bottom strips own the corners. Example: for a 100x24 rectangle at (0,0), the top strip covers
  ''' x 0 to 98 and the right strip is at x 99 with height 24.
  ''' </summary>
  Private Sub Draw3dRect(ByVal e As Graphics, ByVal rc As Rectangle, ByVal clrTopLeft As Color, ByVal clrBottomRight As Color)
    Dim x, y, cx, cy As Single
    x = rc.Left
    y = rc.Top
    cx = rc.Right - rc.Left
    cy = rc.Bottom - rc.Top

    'Top Line
    FillSolidRect(e, x, y, cx - 1, 1, clrTopLeft)
    'Left Line
    FillSolidRect(e, x, y, 1, cy - 1, clrTopLeft)

    'Right Line
    FillSolidRect(e, x + cx - 1, y, 1, cy, clrBottomRight)
    'Bottom Line
    FillSolidRect(e, x, y + cy - 1, cx, 1, clrBottomRight)
  End Sub
  Private Sub FillSolidRect(ByVal e As Graphics, ByVal x As Single, ByVal Y As Single, ByVal cx As Single, ByVal cy As Single, ByVal clr As Color)
    Dim sbrh As SolidBrush
    sbrh = New SolidBrush(clr)
    Dim rc As New RectangleF(x, Y, cx, cy)
    e.FillRectangle(sbrh, rc)
    sbrh.Dispose()
  End Sub
End Class
End Namespace
