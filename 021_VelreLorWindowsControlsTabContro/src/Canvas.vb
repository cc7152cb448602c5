Imports System.Drawing.Drawing2D

''' <summary>
''' Lets paint code draw on an off-screen bitmap that covers only the clip area, then copies
''' that bitmap to the screen in one step when Flush is called.
''' </summary>
Public Class Canvas
    ' Double buffer graphic objects
    Private mGraphics As Graphics = Nothing
    Public Empty As Boolean = False
    Private Target As Graphics = Nothing
    Private ClipRectangle As New Rectangle(0, 0, 0, 0)
    Private mBitmap As Bitmap = Nothing
    ''' <summary>
    ''' Shared by every instance; when it is False, each canvas draws straight onto the event's
    ''' Graphics and Flush does nothing.
    ''' </summary>
    Public Shared Enable As Boolean = True

    ReadOnly Property Graphics() As Graphics
        Get
            Return mGraphics
        End Get
    End Property

    Public Sub New(ByVal e As PaintEventArgs)
        mGraphics = e.Graphics
        ClipRectangle = e.ClipRectangle

        Target = mGraphics
        If Enable = False Then Exit Sub
        ' A clip with zero width or height cannot back a bitmap, so the canvas marks itself
        ' Empty and draws directly on the target.
        If ClipRectangle.Width = 0 Or ClipRectangle.Height = 0 Then
            Empty = True
            Exit Sub
        End If


        mBitmap = New Bitmap(ClipRectangle.Width, ClipRectangle.Height, Target)
        mGraphics = Graphics.FromImage(mBitmap)
        ' Control coordinates are shifted into the bitmap: with a clip at (10, 20), a point
        ' drawn at (10, 20) lands on bitmap pixel (0, 0).
        mGraphics.TranslateTransform(0 - ClipRectangle.X, 0 - ClipRectangle.Y)
        mGraphics.SetClip(ClipRectangle)
    End Sub


    Public Sub Flush()
        If Enable = False Or Empty = True Then Exit Sub

        If Target Is Nothing Then Exit Sub

        If mBitmap Is Nothing Then Exit Sub


        ' The bitmap's Graphics is disposed before the copy and the bitmap right after it, so
        ' this canvas must not be drawn on once Flush has run.
        mGraphics.Dispose()
        Target.DrawImageUnscaled(mBitmap, ClipRectangle.X, ClipRectangle.Y)
        mBitmap.Dispose()
    End Sub

End Class
