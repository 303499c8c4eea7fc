''' <summary>
''' The library's start: a host window that loads the sample settings, reaches the documents
''' through DLM, proposes a file name for a sample document and lists the open documents.
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        ' The settings file is the first command-line argument if one is given. Otherwise it is
        ' FastFinderCommons.settings in the program's folder. ConfigClass reads the file at once,
        ' so a missing file fails here, before any window appears.
        Dim settings As String = If(args.Length > 0, args(0), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FastFinderCommons.settings"))
        Dim config As New Configuration.ConfigClass(settings)
        Dim dlm As New DLM(config)
        FilterTypes.Filter.Config = config
        ' This is the sample document that the assistant and the status bar work from. The status
        ' is kept as text and turned into a number with CInt below, so it must stay numeric.
        Dim document As New Dictionary(Of DLM.FieldIDs, String) From {{DLM.FieldIDs.Erweiterung, ".par"}, {DLM.FieldIDs.Status, "3"}}

        Dim window As New Form With {.Text = "FastFinderCommons", .ClientSize = New Size(480, 260)}
        Dim top As New RaisedPanel With {.Dock = DockStyle.Top, .Height = 44, .BorderStyle = BorderStyle.Fixed3D}
        Dim chosen As New Label With {.Left = 180, .Top = 12, .Width = 280, .Text = "(noch kein Dateiname)"}
        Dim propose As New FlatButton With {.Left = 8, .Top = 8, .Size = New Size(160, 26), .Text = "Dateiname vorschlagen..."}
        AddHandler propose.Click, Sub()
                                      ' Each click builds a new assistant, which shares the one
                                      ' document, settings and database layer.
                                      Dim assistant As New DateinamenAssistent(document, config, dlm)
                                      ' The label changes only when the dialog ends with OK, so
                                      ' cancelling keeps the previous text.
                                      If assistant.ShowDialog(window) = DialogResult.OK Then chosen.Text = assistant.FileName
                                  End Sub
        top.Controls.Add(propose)
        top.Controls.Add(chosen)

        Dim status As New StatusLabel With {.Dock = DockStyle.Bottom, .Height = 22, .ImageList = New Images().ImageLists(DLM.FieldIDs.Status), .Config = config}
        status.Status = CInt(document(DLM.FieldIDs.Status))
        Dim open As New ListBox With {.Dock = DockStyle.Fill}
        For Each info As OpenDoks.Info In OpenDoks.Lookup(dlm)
            open.Items.Add(String.Format("{0}   {1} an {2}, {3:g}", info.Filename, info.Username, info.Machine, info.Timestamp))
        Next

        ' Docked controls are laid out from the last added to the first. This lets the top panel
        ' and status bar take their edges before the list fills what is left. Adding the list last
        ' would let it cover them.
        window.Controls.Add(open)
        window.Controls.Add(status)
        window.Controls.Add(top)
        Application.Run(window)
    End Sub
End Module
