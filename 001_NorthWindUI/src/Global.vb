Imports VelreLor.Windows.Forms

''' <summary>
''' Program-wide members the forms and services call bare: the main window (set once by
''' frmMain_Load through InitializeApp), the error report every Catch hands its exception to, and
''' the status-bar text.
''' </summary>
Public Module [Global]

    ''' <summary>
    ''' The main window as the application manager the forms and grids talk to; Nothing until
    ''' InitializeApp has run.
    ''' </summary>
    Public MainForm As IWindowsAppManager

    Public Sub InitializeApp(ByVal frm As IWindowsAppManager)
        MainForm = frm
    End Sub

    ''' <summary>
    ''' Reports an error caught in routine of class t: the innermost exception's message is shown
    ''' with the class and routine names, and written to the error output.
    ''' </summary>
    Public Sub ErrorMsg(ByVal ex As Exception, ByVal t As Type, ByVal routine As String)
        Dim inner As Exception = ex
        While Not inner.InnerException Is Nothing
            inner = inner.InnerException
        End While
        Dim where As String = routine
        If Not t Is Nothing Then where = t.Name & "." & routine
        Console.Error.WriteLine("NorthWindUI error in " & where & ": " & inner.ToString())
        Dim title As String = "NorthWind"
        Try
            If Not MainForm Is Nothing AndAlso Not MainForm.GetLayout Is Nothing Then title = MainForm.GetLayout.ApplicationTitle
        Catch
        End Try
        MessageBox.Show(inner.Message & vbCrLf & vbCrLf & "(" & where & ")", title, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Shows Msg in the status bar. The status bar has a single panel, so every panel index shows
    ''' in it (frmMain puts the signed-in user's name there with index 1).
    ''' </summary>
    Public Sub Status(ByVal Msg As String, Optional ByVal PanelIndex As Integer = 0)
        If MainForm Is Nothing OrElse MainForm.StatusBarService Is Nothing Then Return
        MainForm.StatusBarService.Status(Msg)
    End Sub

End Module
