Imports System.Runtime.InteropServices

Namespace Forms
    ''' <summary>
    ''' Reserves a margin at the left of a text box or combo box and shows a control (for example a
    ''' check box) in it. The margin is the control's width plus 2 pixels; on Windows the edit
    ''' area's text is moved right by the same width.
    ''' </summary>
    Public Class TextBoxMarginCustomise

        Private Const EM_SETMARGINS As Integer = &HD3
        Private Const EC_LEFTMARGIN As Integer = &H1

        <DllImport("user32.dll", CharSet:=CharSet.Auto)> _
        Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
        End Function

        <DllImport("user32.dll", CharSet:=CharSet.Auto)> _
        Private Shared Function FindWindowEx(ByVal hWndParent As IntPtr, ByVal hWndChildAfter As IntPtr, ByVal lpszClass As String, ByVal lpszWindow As String) As IntPtr
        End Function

        Private WithEvents mTarget As Control
        Private mControl As Control

        ''' <summary>
        ''' The control shown in the margin; Attach moves it into the text box.
        ''' </summary>
        Public Property Control() As Control
            Get
                Return mControl
            End Get
            Set(ByVal Value As Control)
                mControl = Value
                If Not mTarget Is Nothing Then Attach(mTarget)
            End Set
        End Property

        ''' <summary>
        ''' Puts the control into target, at its left edge and centred vertically, in front of the
        ''' text.
        ''' </summary>
        Public Sub Attach(ByVal target As Control)
            mTarget = target
            If mControl Is Nothing Then Return
            If Not mControl.Parent Is target Then
                If Not mControl.Parent Is Nothing Then mControl.Parent.Controls.Remove(mControl)
                target.Controls.Add(mControl)
            End If
            mControl.BringToFront()
            PlaceControl()
            SetTextMargin()
        End Sub

        Private Sub PlaceControl()
            If mControl Is Nothing OrElse mTarget Is Nothing Then Return
            mControl.Location = New Point(1, Math.Max(0, (mTarget.ClientSize.Height - mControl.Height) \ 2))
        End Sub

        Private Sub SetTextMargin()
            If mControl Is Nothing OrElse mTarget Is Nothing Then Return
            If Environment.OSVersion.Platform <> PlatformID.Win32NT OrElse Not mTarget.IsHandleCreated Then Return
            Dim hEdit As IntPtr = mTarget.Handle
            If TypeOf mTarget Is ComboBox Then hEdit = FindWindowEx(mTarget.Handle, IntPtr.Zero, "Edit", Nothing)
            If hEdit.Equals(IntPtr.Zero) Then Return
            SendMessage(hEdit, EM_SETMARGINS, New IntPtr(EC_LEFTMARGIN), New IntPtr(mControl.Width + 2))
        End Sub

        Private Sub mTarget_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTarget.Resize
            PlaceControl()
        End Sub

        Private Sub mTarget_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTarget.HandleCreated
            SetTextMargin()
        End Sub
    End Class
End Namespace
