''' <summary>
''' Checks the OpenDoks lookups against two rows written once into the OpenDoks table; one filename
''' contains a quote character. A file without an entry yields an Info whose status is Unknown and
''' which still carries the asked filename. An unreachable server is expected to give Unknown and an
''' empty list rather than an exception.
''' </summary>
Public Class OpenDoksTests
    Private Shared ReadOnly Connected As DLM = Prepare()

    Private Shared Function Prepare() As DLM
        Dim dlm As New DLM(NewConfig())
        ' Removing earlier ".od" rows keeps reruns from duplicating entries, which Assert.Single
        ' below depends on.
        Sql(dlm, "DELETE FROM OpenDoks WHERE filename LIKE @p0", "%.od")
        Sql(dlm, "INSERT INTO OpenDoks VALUES (@p0, @p1, @p2, @p3)", "welle.od", "CAD-07", "anna", #12/3/2026 9:15:00 AM#)
        Sql(dlm, "INSERT INTO OpenDoks VALUES (@p0, @p1, @p2, @p3)", "o'brien.od", "CAD-08", "bert", #12/4/2026 4:30:00 PM#)
        Return dlm
    End Function

    <Fact>
    Sub LookupListsAllOpenDocumentsOrOneFile()
        Dim all As List(Of OpenDoks.Info) = OpenDoks.Lookup(Connected)
        Assert.Contains(all, Function(i) i.Filename = "welle.od" AndAlso i.Machine = "CAD-07" AndAlso i.Username = "anna")
        Assert.Contains(all, Function(i) i.Filename = "o'brien.od")
        Dim one As List(Of OpenDoks.Info) = OpenDoks.Lookup(Connected, "o'brien.od")
        Assert.Single(one)
        Assert.Equal(#12/4/2026 4:30:00 PM#, one(0).Timestamp)
        Assert.Equal(OpenDoks.Status.Opened, one(0).Status)
    End Sub

    <Fact>
    Sub LookupFileGivesTheEntryOrUnknown()
        Assert.Equal("bert", OpenDoks.LookupFile(Connected, "o'brien.od").Username)
        Dim unknown As OpenDoks.Info = OpenDoks.LookupFile(Connected, "niemand.od")
        Assert.Equal(OpenDoks.Status.Unknown, unknown.Status)
        Assert.Equal("niemand.od", unknown.Filename)
    End Sub

    <Fact>
    Sub InfoLookupTellsWhoOpenedTheFile()
        Dim info As OpenDoks.Info = OpenDoks.InfoLookup(Connected, "welle.od")
        Assert.Equal(OpenDoks.Status.Opened, info.Status)
        Assert.Equal({"anna", "CAD-07"}, {info.Username, info.Machine})
        Assert.Equal(#12/3/2026 9:15:00 AM#, info.Timestamp)
        Assert.Equal(OpenDoks.Status.Unknown, OpenDoks.InfoLookup(Connected, "niemand.od").Status)
    End Sub

    <Fact>
    Sub InfoLookupGivesUnknownWhenTheServerCannotBeReached()
        ' The settings text is rewritten to point the connection at port 1 on the local machine
        ' with a three-second connect timeout, so the connection attempt fails quickly.
        Dim offline As New DLM(NewConfig(Replace:="127.0.0.1,14330", [With]:="127.0.0.1,1;Connect Timeout=3"))
        Dim info As OpenDoks.Info = OpenDoks.InfoLookup(offline, "welle.od")
        Assert.Equal(OpenDoks.Status.Unknown, info.Status)
        Assert.Empty(OpenDoks.Lookup(offline))
    End Sub
End Class
