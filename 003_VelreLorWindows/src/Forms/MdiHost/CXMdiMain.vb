Imports System.Drawing.Drawing2D

Namespace Forms.MdiHost
    ''' <summary>
    ''' Base of the application's MDI main window. Once the form is an MDI container it listens to
    ''' the messages of its MDI client area and hands each one to its own IMDIClientNotify.WndProc,
    ''' which paints the client background unless NoMdiBackgroundDrawing says the derived window
    ''' leaves that to the default drawing.
    ''' </summary>
    Public Class CXMdiMain
        Inherits System.Windows.Forms.Form
        Implements IMDIClientNotify

        Private Const WM_ERASEBKGND As Integer = &H14

        Private WithEvents mMdiClient As MdiClient
        Private mClientWindow As MdiClientWindow

        ''' <summary>
        ''' False lets this class paint the MDI client background (a gradient from the client's
        ''' back colour to ControlDark); a derived window returns True to keep the default drawing.
        ''' </summary>
        Protected Overridable ReadOnly Property NoMdiBackgroundDrawing() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Lays the form out again so the MDI client fills the room left by docked windows, then
        ''' repaints the client at once.
        ''' </summary>
        Public Sub RefreshMdiClient()
            If mMdiClient Is Nothing Then FindMdiClient()
            PerformLayout()
            If Not mMdiClient Is Nothing Then
                mMdiClient.Invalidate()
                mMdiClient.Update()
            End If
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is MdiClient Then AttachClient(CType(e.Control, MdiClient))
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
            MyBase.OnHandleCreated(e)
            FindMdiClient()
        End Sub

        Private Sub FindMdiClient()
            For Each ctl As Control In Controls
                If TypeOf ctl Is MdiClient Then
                    AttachClient(CType(ctl, MdiClient))
                    Exit For
                End If
            Next
        End Sub

        Private Sub AttachClient(ByVal client As MdiClient)
            If client Is mMdiClient Then Return
            mMdiClient = client
            If mMdiClient.IsHandleCreated Then ListenToClient()
        End Sub

        Private Sub mMdiClient_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mMdiClient.HandleCreated
            ListenToClient()
        End Sub

        Private Sub mMdiClient_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mMdiClient.HandleDestroyed
            If Not mClientWindow Is Nothing Then mClientWindow.ReleaseHandle()
            mClientWindow = Nothing
        End Sub

        ''' <summary>
        ''' Repaints the whole client when it is resized, so the background gradient is redrawn over
        ''' its full new height.
        ''' </summary>
        Private Sub mMdiClient_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles mMdiClient.Resize
            If Not NoMdiBackgroundDrawing Then mMdiClient.Invalidate()
        End Sub

        Private Sub ListenToClient()
            If Not mClientWindow Is Nothing Then Return
            mClientWindow = New MdiClientWindow(Me)
            mClientWindow.AssignHandle(mMdiClient.Handle)
        End Sub

        ''' <summary>
        ''' Called for every message of the MDI client before the default handling; leaving
        ''' doDefault True lets the client handle the message as usual.
        ''' </summary>
        Protected Overridable Sub MdiClientWndProc(ByRef m As System.Windows.Forms.Message, ByRef doDefault As Boolean) Implements IMDIClientNotify.WndProc
            If m.Msg = WM_ERASEBKGND AndAlso Not NoMdiBackgroundDrawing AndAlso Not mMdiClient Is Nothing Then
                ' A message without a usable device context is left to the default handling.
                Try
                    Using g As Graphics = Graphics.FromHdc(m.WParam)
                        PaintClientBackground(g, mMdiClient.ClientRectangle)
                    End Using
                    m.Result = New IntPtr(1)
                    doDefault = False
                Catch
                End Try
            End If
        End Sub

        Private Sub PaintClientBackground(ByVal g As Graphics, ByVal rect As Rectangle)
            If rect.Width <= 0 OrElse rect.Height <= 0 Then Return
            Using b As New LinearGradientBrush(rect, mMdiClient.BackColor, SystemColors.ControlDark, LinearGradientMode.Vertical)
                g.FillRectangle(b, rect)
            End Using
        End Sub

        ''' <summary>
        ''' Listens to the MDI client's window and passes each message to the main window first.
        ''' </summary>
        Private Class MdiClientWindow
            Inherits NativeWindow

            Private mOwner As IMDIClientNotify

            Public Sub New(ByVal owner As IMDIClientNotify)
                mOwner = owner
            End Sub

            Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
                Dim doDefault As Boolean = True
                mOwner.WndProc(m, doDefault)
                If doDefault Then MyBase.WndProc(m)
            End Sub
        End Class
    End Class
End Namespace
