''' <summary>
''' Drives GenerateFileName against the document table, which Documents refills per extension so
''' each test sees exactly the names it lists. Several tests read Filename again after changing the
''' same settings object, so the generator is expected to take the settings at each read. The tests
''' cover running numbers per prefix and postfix within a range, placeholder prefixes, numbers per
''' day, timestamp names and numbers grouped by document properties.
''' </summary>
Public Class GenerateFileNameTests
    Private Shared ReadOnly Config As ConfigClass = NewConfig()
    Private Shared ReadOnly Connected As New DLM(Config)

    Private Shared Function Generator(ByVal Extension As String, ByVal Settings As DateinamenAssiConfigClass) As GenerateFileName
        Return New GenerateFileName(Config, Connected) With {.Erweiterung = Extension, .DateinamenAssiConfig = Settings}
    End Function

    <Fact>
    Sub RunningNumberFollowsTheHighestOfItsPatternWithinTheRange()
        ' Only "AB…-x" names with five digits count, and the lowercase "ab00012" is among them.
        ' "AB00500" lies above ToValue 99, so the highest is 12 and the next name is 13.
        Documents(Connected, ".g0", "AB00007-x.g0", "ab00012-x.g0", "AB00500-x.g0", "AB0099-x.g0", "CD00050-x.g0", "AB00060-y.g0")
        Dim settings As New DateinamenAssiConfigClass With {.PrefixLength = 2, .LastPrefix = "AB", .PostfixLength = 2, .LastPostfix = "-x", .ToValue = 99}
        Dim gf As GenerateFileName = Generator(".g0", settings)
        Assert.Equal("AB00013-x.g0", gf.Filename)
        ' Raising FromValue to 20 lifts the floor. No "-x" name lies in 20–99, so numbering starts
        ' at 20.
        settings.FromValue = 20
        Assert.Equal("AB00020-x.g0", gf.Filename)
        settings.FromValue = 0
        settings.ToValue = 12
        ' Within 0–12 the number 12 is already taken, so no free number remains and an empty name
        ' is expected.
        Assert.Equal("", gf.Filename)
        Documents(Connected, ".g0")
        Assert.Equal("AB00000-x.g0", gf.Filename)
    End Sub

    <Fact>
    Sub PlaceholdersCollectTheExistingPrefixesAndPostfixes()
        Documents(Connected, ".g4", "AB00007-x.g4", "CD00009-y.g4", "AB00003-y.g4", "ABC00001-x.g4")
        Dim settings As New DateinamenAssiConfigClass With {.PrefixLength = 2, .PostfixLength = 2}
        Dim gf As GenerateFileName = Generator(".g4", settings)
        Assert.Empty(gf.PrefixList)
        ' With no last prefix or postfix, underscores fill both lengths and the highest number
        ' across the matching names, 9, gives 10. Reading Filename is what fills PrefixList;
        ' "ABC00001" does not fit a two-character prefix.
        Assert.Equal("__00010__.g4", gf.Filename)
        Assert.Equal({"AB", "CD"}, gf.PrefixList.OrderBy(Function(p) p))
        Assert.Equal({"-x", "-y"}, gf.PostfixList.OrderBy(Function(p) p))
        settings.PrefixLength = -1
        settings.LastPostfix = "-x"
        ' PrefixLength -1 yields a "%" placeholder and accepts prefixes of any length. Among the
        ' "-x" names the highest is 7, so the result is 8, and "ABC" now joins the prefixes.
        Assert.Equal("%00008-x.g4", gf.Filename)
        Assert.Equal({"AB", "ABC"}, gf.PrefixList.OrderBy(Function(p) p))
    End Sub

    <Fact>
    Sub DateNumbersCountWithinToday()
        Dim today As String = Now.ToString("yyyyMMdd")
        Documents(Connected, ".g1", today & "_001.g1", today & "_004.g1", Now.AddDays(-1).ToString("yyyyMMdd") & "_009.g1")
        ' Type 1 names are today's date plus a three-digit counter. Yesterday's "_009" is ignored,
        ' so 4 becomes 5; with no names the counter starts at 001.
        Assert.Equal(today & "_005.g1", Generator(".g1", New DateinamenAssiConfigClass With {.TypeValue = 1}).Filename)
        Documents(Connected, ".g1")
        Assert.Equal(today & "_001.g1", Generator(".g1", New DateinamenAssiConfigClass With {.TypeValue = 1}).Filename)
    End Sub

    <Fact>
    Sub DateAndTimeNameTheMoment()
        Dim before As String = Now.ToString("yyyyMMdd_HHmmss")
        Dim name As String = Generator(".g2", New DateinamenAssiConfigClass With {.TypeValue = 2}).Filename
        Assert.Matches("^\d{8}_\d{6}\.g2$", name)
        ' The name must lie between the timestamps taken before and after the call, compared
        ' ordinally.
        Assert.True(String.CompareOrdinal(name, before) >= 0 AndAlso String.CompareOrdinal(name, Now.ToString("yyyyMMdd_HHmmss") & ".g2") <= 0)
    End Sub

    <Fact>
    Sub PropertiesNumberWithinTheirGroupOrAcrossAllNames()
        Documents(Connected, ".g3", "S3-00004-anna.g3", "S1-00009-bert.g3", "S3-00002-bert.g3")
        ' The hidden Filename column is ignored. Status yields "S3-", the Custom column carries
        ' the running number, and Freigegeben_von adds "-anna".
        Dim settings As New DateinamenAssiConfigClass With {.TypeValue = 3, .TheColumns = {
            New DNColumnConfig With {.DBFieldID = DLM.FieldIDs.Filename, .TextBefore = "nicht", .Visible = False},
            New DNColumnConfig With {.DBFieldID = DLM.FieldIDs.Status, .TextBefore = "S", .TextAfter = "-", .Visible = True},
            New DNColumnConfig With {.DBFieldID = DLM.FieldIDs.Custom, .Visible = True},
            New DNColumnConfig With {.DBFieldID = DLM.FieldIDs.Freigegeben_von, .TextBefore = "-", .Visible = True}}}
        Dim gf As GenerateFileName = Generator(".g3", settings)
        gf.DoksRow = New Dictionary(Of DLM.FieldIDs, String) From {{DLM.FieldIDs.Status, "3"}, {DLM.FieldIDs.Freigegeben_von, "anna"}, {DLM.FieldIDs.Filename, "x"}}
        ' Numbering runs within names of the same status group "S3-", whose highest is 4. The S1
        ' name's 9 is ignored.
        Assert.Equal("S3-00005-anna.g3", gf.Filename)
        settings.LfdNrUngrouped = True
        ' Ungrouped numbering takes the highest across all names, 9, and so gives 10.
        Assert.Equal("S3-00010-anna.g3", gf.Filename)
    End Sub
End Class
