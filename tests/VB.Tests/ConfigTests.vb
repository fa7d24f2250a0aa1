Public Class ConfigTests
    Inherits TempFolderTest

    <Fact>
    Public Sub ChangedSettingIsSavedAndReadBackAndResetGivesTheDefaults()
        Assert.StartsWith(TempDir, Config.SettingsPath)
        Config.readSettings()
        Config.SettingText(Config.settingStrings.inputLanguage) = "de-th"
        Config.SettingInteger(Config.CI_FONTSIZE) = 20
        Config.saveSettings()

        Config.readSettings()
        Assert.Equal("de-th", Config.SettingText(Config.settingStrings.inputLanguage))
        Assert.Equal(20, Config.SettingInteger(Config.CI_FONTSIZE))

        Config.resetSettings()
        Assert.Equal("th-de", Config.SettingText(Config.settingStrings.inputLanguage))
        Assert.Equal(14, Config.SettingInteger(Config.CI_FONTSIZE))
        Config.resetResetSettings()
    End Sub

End Class
