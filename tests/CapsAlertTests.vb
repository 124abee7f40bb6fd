Public Class CapsAlertTests

    <Fact>
    Public Sub PreferencesHaveTheirDefaultsAndComeBackAfterSaving()
        Dim settingsModule = GetType(Global.CapsAlert.My.MySettings).Assembly.GetType("CapsAlert.My.MySettingsProperty")
        Dim settings = CType(settingsModule.GetProperty("Settings", Global.System.Reflection.BindingFlags.Static Or Global.System.Reflection.BindingFlags.NonPublic).GetValue(Nothing), Global.CapsAlert.My.MySettings)
        Assert.Same(Global.CapsAlert.My.MySettings.Default, settings)
        Assert.Equal("", settings.Properties("Sound").DefaultValue)
        Assert.Equal("2000", settings.Properties("CheckInteval").DefaultValue)
        Assert.Equal("False", settings.Properties("StartWithWin").DefaultValue)

        Dim sound = settings.Sound, interval = settings.CheckInteval, startWithWin = settings.StartWithWin
        Try
            settings.Sound = "ding.wav"
            settings.CheckInteval = 500
            settings.StartWithWin = True
            settings.Save()
            settings.Sound = ""
            settings.Reload()
            Assert.Equal("ding.wav", settings.Sound)
            Assert.Equal(500, settings.CheckInteval)
            Assert.True(settings.StartWithWin)
        Finally
            settings.Sound = sound
            settings.CheckInteval = interval
            settings.StartWithWin = startWithWin
            settings.Save()
        End Try
    End Sub

End Class
