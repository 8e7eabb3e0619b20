''' <summary>
''' Checks Settings in memory and on disk: an absent key returns the given default, and a later set
''' replaces an earlier one. SaveSettings then writes one entry holding only the last value.
''' </summary>
Public Class SettingsTests

    <Fact>
    Sub MissingKeyGivesItsDefault()
        Assert.Equal("fallback", Settings.Setting("NeverSaved", "fallback"))
        Assert.Equal(7, Settings.IntegerSetting("NeverSaved", 7))
    End Sub

    <Fact>
    Sub SetValueReadsBackAndIsSavedToTheConfigFile()
        Settings.IntegerSetting("SettingsTest") = 4
        Settings.IntegerSetting("SettingsTest") = 3
        Assert.Equal(3, Settings.IntegerSetting("SettingsTest", 1))

        Settings.SaveSettings()
        Assert.Equal({"3"}, SavedValues("SettingsTest"))
    End Sub

End Class
