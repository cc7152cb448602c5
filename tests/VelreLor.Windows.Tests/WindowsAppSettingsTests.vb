Imports System.IO
Imports VelreLor.Windows.Forms
Imports Xunit

Public Class WindowsAppSettingsTests

    <Fact>
    Public Sub SettingsAreWrittenAndReadBack()
        Dim file = Path.Combine(Path.GetTempPath(), "VelreLorWindowsTests_" & Guid.NewGuid().ToString("N") & ".config")
        Try
            Dim saved As New WindowsAppSettings
            saved.Left = 10 : saved.Top = 20 : saved.Width = 800 : saved.Height = 600
            saved.SwitchboardWidth = 180 : saved.ShowSwitchboard = False : saved.ShowStatusbar = False
            saved.LoginName = "admin"
            WindowsAppSettings.SaveSettings(saved, file)

            Dim read = WindowsAppSettings.GetSettings(file)
            Assert.Equal(New Object() {10, 20, 800, 600, 180, False, False, "admin"},
                         New Object() {read.Left, read.Top, read.Width, read.Height, read.SwitchboardWidth, read.ShowSwitchboard, read.ShowStatusbar, read.LoginName})
        Finally
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

End Class
