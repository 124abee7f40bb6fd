''' <summary>
''' Checks CapsAlert's preferences and start through reflection, because the settings accessor and
''' the application's form-creation members are not public. Each preference test records the current
''' values, changes them, saves or auto-saves, reloads to prove they persisted, and then restores
''' and saves the originals in Finally so the stored preferences are left as found. The form test
''' builds the main form the way the application's start does.
''' </summary>
Public Class CapsAlertTests

    <Fact>
    Public Sub PreferencesHaveTheirDefaultsAndComeBackAfterSaving()
        Dim settingsModule = GetType(Global.CapsAlert.My.MySettings).Assembly.GetType("CapsAlert.My.MySettingsProperty")
        Dim settings = CType(settingsModule.GetProperty("Settings", Hidden).GetValue(Nothing), Global.CapsAlert.My.MySettings)
        Assert.Same(Global.CapsAlert.My.MySettings.Default, settings)
        ' Default values are held as strings, so the number and Boolean defaults are compared as
        ' text.
        Assert.Equal("", settings.Properties("Sound").DefaultValue)
        Assert.Equal("2000", settings.Properties("CheckInteval").DefaultValue)
        Assert.Equal("False", settings.Properties("StartWithWin").DefaultValue)

        Dim sound = settings.Sound, interval = settings.CheckInteval, startWithWin = settings.StartWithWin
        Try
            settings.Sound = "ding.wav"
            settings.CheckInteval = 500
            settings.StartWithWin = True
            settings.Save()
            ' Clearing Sound first shows that Reload brings it back from the saved store, not from
            ' memory.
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

    <Fact>
    Public Sub MainFormIsTheSettingsForm()
        Using form = CreateMainForm("CapsAlert")
            Assert.IsType(Of Global.CapsAlert.Settings)(form)
            Assert.Equal("Form2", form.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PreferenceChangedWhileRunningIsSavedAtShutdown()
        Dim settings = Global.CapsAlert.My.MySettings.Default
        Dim sound = settings.Sound
        Try
            settings.Sound = "changed.wav"
            ' This is called as a static handler with no sender, and the Reload below proves that
            ' it wrote the change.
            GetType(Global.CapsAlert.My.MySettings).GetMethod("AutoSaveSettings", Hidden).Invoke(Nothing, {Nothing, EventArgs.Empty})
            settings.Reload()
            Assert.Equal("changed.wav", settings.Sound)
        Finally
            settings.Sound = sound
            settings.Save()
        End Try
    End Sub

End Class
