''' <summary>
''' Drives the file-naming assistant and its two setup dialogs as real forms: it finds child
''' controls by name, sets them, clicks their buttons, and reads back the generated file name and
''' the stored settings. Each test builds a config, a DLM holding documents registered through the
''' Documents helper, and a settings object that the setup dialogs edit and hand back through
''' DateinamenAssiConfig. A setup dialog opened by the assistant's Setup button is answered by a
''' callback registered with OnDialog before the click. Saved values are checked by opening a fresh
''' ConfigClass on the same settings file.
''' </summary>
Public Class DialogTests
    Private Shared Function Row(ByVal Extension As String) As Dictionary(Of DLM.FieldIDs, String)
        ' Builds a minimal row of field values in which only the extension and the status text "3"
        ' are filled.
        Return New Dictionary(Of DLM.FieldIDs, String) From {{DLM.FieldIDs.Erweiterung, Extension}, {DLM.FieldIDs.Status, "3"}}
    End Function

    <Fact>
    Sub AssistantShowsTheNameOfEachMethodAndStoresTheChosenOne()
        Dim config As ConfigClass = NewConfig("anna")
        Dim dlm As New DLM(config)
        ' One existing document, 00041.d0, decides the next running number.
        Documents(dlm, ".d0", "00041.d0")
        ' With TypeValue 1 the assistant opens on the date method, which gives today's date and a
        ' three-digit counter.
        config.AsInteger(ConfigItem.DNTypeValue, Nothing) = 1
        Dim assistant As New DateinamenAssistent(Row(".d0"), config, dlm)
        assistant.Show()
        Assert.Equal(Now.ToString("yyyyMMdd") & "_001.d0", assistant.FileName)
        Find(Of RadioButton)(assistant, "rbLfdNr").Checked = True
        ' The running number method gives one more than the highest existing number, 41 + 1 = 42,
        ' and keeps the five digits.
        Assert.Equal("00042.d0", assistant.FileName)
        Find(Of RadioButton)(assistant, "rbTime").Checked = True
        ' The time method gives date and time digits, so the test checks the pattern because the
        ' clock moves.
        Assert.Matches("^\d{8}_\d{6}\.d0$", assistant.FileName)
        Find(Of RadioButton)(assistant, "rbProperties").Checked = True
        ' With the default settings only the running number column is visible (see the properties
        ' test below), so this name equals the running-number name.
        Assert.Equal("00042.d0", assistant.FileName)

        Find(Of RadioButton)(assistant, "rbLfdNr").Checked = True
        ' The callback is registered before the click, so the dialog that Setup opens is filled in
        ' and confirmed without any input.
        OnDialog(Of DNbyLfdeNrSetup)(Sub(setup)
                                          Find(Of TextBox)(setup, "LfdNrFormat").Text = "000"
                                          Find(Of Button)(setup, "OkBtn").PerformClick()
                                      End Sub)
        Find(Of Button)(assistant, "Setup").PerformClick()
        Assert.Equal("000.d0", assistant.FileName)

        Find(Of RadioButton)(assistant, "rbProperties").Checked = True
        OnDialog(Of DNbyPropertiesSetup)(Sub(setup)
                                              Find(Of TextBox)(setup, "LeadingText").Text = "N"
                                              Find(Of Button)(setup, "OkBtn").PerformClick()
                                          End Sub)
        Find(Of Button)(assistant, "Setup").PerformClick()
        ' The leading text "N" from the properties setup is placed before the running-number part,
        ' which uses the format set just before.
        Assert.Equal("N000.d0", assistant.FileName)

        Find(Of Button)(assistant, "OkBtn").PerformClick()
        ' Confirming stores the last chosen method, properties, as TypeValue 3 for this user.
        Assert.Equal(3, New ConfigClass(SettingsFile(config), "anna").AsInteger(ConfigItem.DNTypeValue, Nothing))
        assistant.Close()
    End Sub

    <Fact>
    Sub RunningNumberSetupEditsRangesListsAndSaves()
        Dim config As ConfigClass = NewConfig()
        Dim dlm As New DLM(config)
        ' Two documents with different two-letter prefixes and two-character postfixes feed the
        ' prefix list built below.
        Documents(dlm, ".d1", "AB00007-x.d1", "CD00009-y.d1")
        Dim settings As New DateinamenAssiConfigClass()
        settings.GetFromConfig(config)
        settings.PrefixLength = 2
        settings.LastPrefix = "AB"
        settings.PostfixLength = 2
        settings.LastPostfix = "-x"
        ' The generator and the dialog are given the same settings instance.
        Dim gf As New GenerateFileName(config, dlm) With {.Erweiterung = ".d1", .DateinamenAssiConfig = settings}
        Dim setup As New DNbyLfdeNrSetup(config, dlm, gf)
        setup.DateinamenAssiConfig = settings
        setup.Show()
        Dim range As ComboBox = Find(Of ComboBox)(setup, "cbRange")
        Dim prefix As ComboBox = Find(Of ComboBox)(setup, "Prefix")
        Assert.Equal("AB", prefix.Text)
        Assert.Equal("-x", Find(Of ComboBox)(setup, "Postfix").Text)
        Assert.Equal(2D, Find(Of NumericUpDown)(setup, "PrefixAnzahlStellen").Value)
        ' The range box holds 12 entries. With format 000, index 3 gives 100 to 199 and index 11
        ' gives 900 to 999, so index 2 is 0 to 99 and index 1 is the whole range. Here index 1
        ' under the default five digits gives 0 to 99999.
        Assert.Equal({12, 1}, {range.Items.Count, range.SelectedIndex})
        Assert.Equal({0D, 99999D}, {Find(Of NumericUpDown)(setup, "nFrom").Value, Find(Of NumericUpDown)(setup, "nTo").Value})

        Find(Of Button)(setup, "ButtonListeErzeugen").PerformClick()
        ' Building the list collects the prefixes of the existing documents and keeps the current
        ' choice.
        Assert.Equal({"AB", "CD"}, prefix.Items.Cast(Of String)())
        Assert.Equal("AB", prefix.Text)

        Find(Of TextBox)(setup, "LfdNrFormat").Text = "000"
        Assert.Equal("900 bis 999", range.Items(11))
        ' Changing the format resets the prefix text to two underscores, which matches the prefix
        ' length of 2.
        Assert.Equal("__", prefix.Text)
        range.SelectedIndex = 3
        Assert.Equal({100D, 199D}, {Find(Of NumericUpDown)(setup, "nFrom").Value, Find(Of NumericUpDown)(setup, "nTo").Value})
        Find(Of NumericUpDown)(setup, "nTo").Value = 150
        ' Bounds that match no listed range switch the box to index 0.
        Assert.Equal(0, range.SelectedIndex)

        prefix.Text = "CD"
        ' With this box checked, OK also writes the settings to the file that the fresh
        ' ConfigClass below reads.
        Find(Of CheckBox)(setup, "cbDateinamenAssiSaveChanges").Checked = True
        Find(Of Button)(setup, "OkBtn").PerformClick()
        Dim edited As DateinamenAssiConfigClass = setup.DateinamenAssiConfig
        Assert.Equal({"000", "CD"}, {edited.LfdNrFormat, edited.LastPrefix})
        ' From and To come from the chosen range and the manually edited To, and Range 0 records
        ' that free range.
        Assert.Equal({100L, 150L, 0L}, {edited.FromValue, edited.ToValue, CLng(edited.Range)})
        Dim saved As New DateinamenAssiConfigClass()
        saved.GetFromConfig(New ConfigClass(SettingsFile(config)))
        Assert.Equal({"000", "CD"}, {saved.LfdNrFormat, saved.LastPrefix})
        Assert.Equal({100L, 150L}, {saved.FromValue, saved.ToValue})
        setup.Close()

        Dim anyFix As New DateinamenAssiConfigClass()
        anyFix.GetFromConfig(NewConfig())
        anyFix.PrefixLength = -1
        anyFix.LastPrefix = "%"
        anyFix.PostfixLength = -1
        anyFix.LastPostfix = "%"
        Dim anySetup As New DNbyLfdeNrSetup(config, dlm, gf)
        anySetup.DateinamenAssiConfig = anyFix
        anySetup.Show()
        ' Lengths of -1 with "%" as prefix and postfix come through opening the dialog unchanged.
        Assert.Equal({"%", "%"}, {anySetup.DateinamenAssiConfig.LastPrefix, anySetup.DateinamenAssiConfig.LastPostfix})
        anySetup.Close()
    End Sub

    <Fact>
    Sub PropertiesSetupOrdersColumnsEditsTextsAndSaves()
        Dim config As ConfigClass = NewConfig()
        Dim settings As New DateinamenAssiConfigClass()
        settings.GetFromConfig(config)
        Dim setup As New DNbyPropertiesSetup(config, New DLM(config), Nothing)
        setup.DateinamenAssiConfig = settings
        setup.Show()
        Dim visible As ListBox = Find(Of ListBox)(setup, "lbxAngezeigte")
        Dim hidden As ListBox = Find(Of ListBox)(setup, "lbxAvailable")
        ' The mover is three parent levels above its visible list box, and its toolbar is reached
        ' through it.
        Dim mover As Control = visible.Parent.Parent.Parent
        Assert.Equal({"Lfd. Nummer"}, visible.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        ' By default only the running number is visible. The hidden list here is alphabetical, not
        ' in the default column order.
        Assert.Equal({"Dateiname", "Erweiterung", "Freigegeben von", "Status"}, hidden.Items.Cast(Of Object).Select(Function(i) i.ToString()))

        hidden.SelectedIndex = 3
        ' Button 3 moves the selected hidden Status to the end of the visible list, and button 0
        ' then moves it above the running number.
        ClickToolbar(mover, 3)
        visible.ClearSelected()
        visible.SelectedIndex = 1
        ClickToolbar(mover, 0)
        Assert.Equal({"Status", "Lfd. Nummer"}, visible.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        Find(Of TextBox)(setup, "LeadingText").Text = "S"
        Find(Of TextBox)(setup, "TrailingText").Text = "-"
        Find(Of CheckBox)(setup, "ungroupedLfdNr").Checked = True
        Find(Of Button)(setup, "OkBtn").PerformClick()

        Dim expect = Sub(columns As DNColumnConfig())
                         ' Visible columns come first in their shown order, followed by the hidden
                         ' ones in their default order. The running number maps to the Custom
                         ' field, and the texts end up on Status.
                         Assert.Equal(New DLM.FieldIDs() {DLM.FieldIDs.Status, DLM.FieldIDs.Custom, DLM.FieldIDs.Filename, DLM.FieldIDs.Erweiterung, DLM.FieldIDs.Freigegeben_von},
                                      columns.Select(Function(c) c.DBFieldID).ToArray())
                         Assert.Equal({True, True, False, False, False}, columns.Select(Function(c) c.Visible))
                         Assert.Equal({"S", "-"}, {columns(0).TextBefore, columns(0).TextAfter})
                     End Sub
        expect(setup.DateinamenAssiConfig.TheColumns)
        Dim saved As New DateinamenAssiConfigClass()
        saved.GetFromConfig(New ConfigClass(SettingsFile(config)))
        ' The file holds the same columns even though the save box was not touched here.
        expect(saved.TheColumns)
        Assert.True(saved.LfdNrUngrouped)
        setup.Close()
    End Sub
End Class
