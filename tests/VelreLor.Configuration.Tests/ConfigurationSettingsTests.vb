Imports Xunit

Public Class ConfigurationSettingsTests

    <Fact>
    Public Sub SectionEntriesComeBeforeAppSettings()
        ' The test assembly's .config holds a "VelreLor" section and appSettings (see App.config).
        VelreLor.Configuration.ConfigurationSettings.SetConfigName("VelreLor")
        Dim settings = VelreLor.Configuration.ConfigurationSettings.AppSettings
        Assert.Equal("section", settings("OnlyInSection"))
        Assert.Equal("app", settings("OnlyInAppSettings"))
        Assert.Equal("section,app", settings("InBoth"))
        Assert.Equal("OnlyInSection", settings.Keys(0))
    End Sub

End Class
