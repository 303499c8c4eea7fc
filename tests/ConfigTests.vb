Imports System.IO

''' <summary>
''' Checks that assistant settings and plain config values written through ConfigClass land in the
''' settings file, separated per user name, and that captions and translations are taken from the
''' settings.
''' </summary>
Public Class ConfigTests
    <Fact>
    Sub AssistantSettingsWrittenAreReadBackFromTheSameFile()
        Dim config As ConfigClass = NewConfig("anna")
        Dim settings As New DateinamenAssiConfigClass()
        settings.GetFromConfig(config)
        ' A fresh config gives these five columns in this order. The round trip below reads back
        ' only two columns, so writing replaces this list rather than adding to it.
        Assert.Equal(New DLM.FieldIDs() {DLM.FieldIDs.Filename, DLM.FieldIDs.Erweiterung, DLM.FieldIDs.Status, DLM.FieldIDs.Freigegeben_von, DLM.FieldIDs.Custom},
                     settings.TheColumns.Select(Function(c) c.DBFieldID).ToArray())
        settings.TypeValue = 3
        settings.PrefixLength = -1
        settings.LfdNrFormat = "000"
        settings.LastPostfix = "-a"
        settings.FromValue = 100
        settings.ToValue = 199
        settings.Range = 0
        settings.LfdNrUngrouped = True
        ' The texts contain '|', ';', '=' and '%' so the round trip shows they come back
        ' unchanged. The second column leaves Visible unset and must read back as False.
        settings.TheColumns = {New DNColumnConfig With {.DBFieldID = DLM.FieldIDs.Status, .TextBefore = "S|;=", .Visible = True},
                               New DNColumnConfig With {.DBFieldID = DLM.FieldIDs.Custom, .TextAfter = "%20"}}
        settings.SetToConfig(config)

        Dim read As New DateinamenAssiConfigClass()
        ' A new ConfigClass is opened on the same file and user, so the values can only come from
        ' what the write left in that file.
        read.GetFromConfig(New ConfigClass(SettingsFile(config), "anna"))
        ' PostfixLength and LastPrefix were never set, so they are expected to read as 0 and an
        ' empty string.
        Assert.Equal({3, -1, 0, 100, 199, 0}, {read.TypeValue, read.PrefixLength, read.PostfixLength, read.FromValue, read.ToValue, read.Range})
        Assert.Equal({"000", "", "-a"}, {read.LfdNrFormat, read.LastPrefix, read.LastPostfix})
        Assert.True(read.LfdNrUngrouped)
        Assert.Equal(2, read.TheColumns.Length)
        Assert.Equal("S|;=", read.TheColumns(0).TextBefore)
        Assert.True(read.TheColumns(0).Visible)
        Assert.Equal("%20", read.TheColumns(1).TextAfter)
        Assert.False(read.TheColumns(1).Visible)

        Dim other As New DateinamenAssiConfigClass()
        ' Values stored for one user are not seen under another user name, which still gets the
        ' default TypeValue of 0.
        other.GetFromConfig(New ConfigClass(SettingsFile(config), "bert"))
        Assert.Equal(0, other.TypeValue)
    End Sub

    <Fact>
    Sub AUsersValueWinsOverTheCommonOneAndEmptyNameMeansCommon()
        Dim config As ConfigClass = NewConfig("anna")
        Assert.False(config.AsBoolean(ConfigItem.DNLfdNrUngrouped, Nothing))
        ' An empty name writes the common value shared by all users. Nothing writes under the
        ' config's own user.
        config.AsBoolean(ConfigItem.DNLfdNrUngrouped, "") = True
        config.AsBoolean(ConfigItem.DNAutomatik, Nothing) = True
        ' The user has no value of their own yet, so this read falls back to the common True.
        Assert.True(config.AsBoolean(ConfigItem.DNLfdNrUngrouped, Nothing))
        config.AsBoolean(ConfigItem.DNLfdNrUngrouped, Nothing) = False
        Dim again As New ConfigClass(SettingsFile(config), "anna")
        ' The user's own False now wins over the common True, and the next check shows the common
        ' value is still stored.
        Assert.False(again.AsBoolean(ConfigItem.DNLfdNrUngrouped, Nothing))
        Assert.True(again.AsBoolean(ConfigItem.DNLfdNrUngrouped, ""))
        Assert.True(again.AsBoolean(ConfigItem.DNAutomatik, Nothing))
        Assert.False(again.AsBoolean(ConfigItem.DNAutomatik, ""))
        ' A config opened without a user name reads the common value for Nothing, so the user's
        ' True is not seen.
        Assert.False(New ConfigClass(SettingsFile(config)).AsBoolean(ConfigItem.DNAutomatik, Nothing))
    End Sub

    <Fact>
    Sub CaptionsAndTranslationsComeFromTheSettings()
        Dim translations As String = Path.GetTempFileName()
        File.WriteAllLines(translations, {"193=Okay", "kein=Eintrag"})
        ' The settings get a Translations entry that names the temporary file written above.
        Dim config As ConfigClass = NewConfig(Replace:="Translations=", [With]:="Translations=" & translations)
        Assert.Equal("Okay", config.trans.late(193, "OK"))
        ' Key 192 is not in the file, so the given fallback text comes back. A config without the
        ' translations entry behaves the same way.
        Assert.Equal("Abbrechen", config.trans.late(192, "Abbrechen"))
        Assert.Equal("Abbrechen", NewConfig().trans.late(192, "Abbrechen"))
        ' Indexing the config by a field ID gives its caption. The Custom field has no
        ' description, so DescriptionList returns an empty string.
        Assert.Equal("Freigegeben von", config(DLM.FieldIDs.Freigegeben_von))
        Assert.Equal("", config.DescriptionList(DLM.FieldIDs.Custom))
    End Sub
End Class
