''' <summary>
''' Class ConfigurationSettings.
''' </summary>
Public Class ConfigurationSettings

    ''' <summary>
    ''' Rebuilt from scratch on every read of AppSettings, so callers receive a new collection each
    ''' time rather than a cached one.
    ''' </summary>
    Private Shared _AppSettings As Collections.Specialized.NameValueCollection = Nothing
    Private Shared _configName As String = "VelreLor"

    Public Shared ReadOnly Property AppSettings() As Collections.Specialized.NameValueCollection
        Get
            Dim LocalAppSettings As Collections.Specialized.NameValueCollection = Nothing
            ' Any exception from GetConfig or the cast is swallowed, leaving LocalAppSettings
            ' Nothing so the standard settings are returned alone.
            Try
                LocalAppSettings = CType(System.Configuration.ConfigurationSettings.GetConfig(_configName), Collections.Specialized.NameValueCollection)
            Catch
            End Try
            Dim Result As Collections.Specialized.NameValueCollection
            If LocalAppSettings Is Nothing Then
                Result = System.Configuration.ConfigurationSettings.AppSettings
            Else
                Result = New Collections.Specialized.NameValueCollection
                ' Indexes are zero-based, hence i - 1.
                For i As Integer = 1 To LocalAppSettings.Count
                    Try
                        ' NameValueCollection.Add keeps both values when a key repeats, so a key
                        ' "x" set to "a" here and "b" in appSettings reads back as "a,b".
                        Result.Add(LocalAppSettings.Keys.Item(i - 1), CType(LocalAppSettings.Item(i - 1), String))
                    Catch
                    End Try
                Next
                ' Standard settings are appended after the section's entries.
                LocalAppSettings = System.Configuration.ConfigurationSettings.AppSettings
                For i As Integer = 1 To LocalAppSettings.Count
                    Try
                        Result.Add(LocalAppSettings.Keys.Item(i - 1), CType(LocalAppSettings.Item(i - 1), String))
                    Catch
                    End Try
                Next
            End If
            _AppSettings = Result
            Return Result
        End Get
    End Property

    Public Shared Sub SetConfigName(ByVal ConfigName As String)
        ' VB string equality treats Nothing as empty, so both Nothing and "" are ignored and keep
        ' the current name.
        If ConfigName = String.Empty Then
            Exit Sub
        End If

        _configName = ConfigName
    End Sub
End Class
