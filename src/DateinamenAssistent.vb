''' <summary>
''' Shows a dialog where the user picks one of four ways to build a file name and previews the
''' result in LabelFilename. The constructor keeps the document row and loads the file-name settings
''' from the configuration. Load creates a GenerateFileName generator, gives it that settings
''' object, the extension and the row, and checks the radio button that matches the stored
''' TypeValue. Each radio handler writes its type number into the settings and reads a fresh name
''' from the generator. OK stores the chosen type back in the configuration.
''' </summary>
Public Class DateinamenAssistent
    Dim _Erweiterung As String
    Dim _Config As Configuration.ConfigClass
    Dim _DLM As DLM
    Dim trans As Configuration.TranslationClass
    Dim _gf As GenerateFileName
    Private _DateinamenAssiConfig As Configuration.DateinamenAssiConfigClass

    ''' <summary>
    ''' Holds an excerpt of a DokuTabelle Column/Value pair list.
    ''' </summary>
    Dim _DoksRow As Dictionary(Of FastFinderCommons.DLM.FieldIDs, String)


    ''' <summary>
    ''' Creates a new instance using the passed Doks row to generate the file name
    ''' </summary>
    ''' <param name="DoksRow">A Dictionary of db column / value pairs. The Erweiterung entry is required.</param>
    ''' <param name="Config">A configuration class</param>
    Public Sub New(ByVal DoksRow As Dictionary(Of FastFinderCommons.DLM.FieldIDs, String), ByVal Config As Configuration.ConfigClass, ByVal DLM As DLM)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' The row must contain an Erweiterung entry, because the Dictionary indexer throws
        ' KeyNotFoundException otherwise, before any other field is set.
        _Erweiterung = DoksRow(FastFinderCommons.DLM.FieldIDs.Erweiterung)
        _DoksRow = DoksRow
        _Config = Config
        _DLM = DLM
        trans = _Config.trans
        _DateinamenAssiConfig = New Configuration.DateinamenAssiConfigClass()
        _DateinamenAssiConfig.GetFromConfig(_Config)
    End Sub
    ''' <summary>
    ''' Takes effect only if set before the form loads, because Load copies _Erweiterung into the
    ''' generator just once.
    ''' </summary>
    Public WriteOnly Property Erweiterung() As String
        Set(ByVal value As String)
            _Erweiterung = value
        End Set
    End Property

    ''' <summary>
    ''' Returns whatever the preview label shows, so it is empty when Load left the label blank for
    ''' automatic naming with ungrouped running numbers.
    ''' </summary>
    Public ReadOnly Property FileName() As String
        Get
            Return LabelFilename.Text
        End Get
    End Property

    Private Sub DateinamenAssistent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        rbLfdNr.Text = trans.late(819, "über laufende Nummer")
        rbDatum.Text = trans.late(820, "über Datum und eindeutige 3-stellige Nummer")
        rbTime.Text = trans.late(821, "über Datum und Uhrzeit")
        rbProperties.Text = trans.late(1060, "Über Eigenschaften")
        OkBtn.Text = trans.late(193, "OK")
        CancelBtn.Text = trans.late(192, "Abbrechen")
        Setup.Text = trans.late(1061, "Einstellung")
        Me.Text = trans.late(835, "Assistent für Dateiname")
        _gf = New GenerateFileName(_Config, _DLM)
        _gf.DateinamenAssiConfig = _DateinamenAssiConfig
        _gf.Erweiterung = _Erweiterung
        _gf.DoksRow = _DoksRow

        AddHandler Setup.Click, AddressOf Setup_Click
        AddHandler OkBtn.Click, AddressOf OkButton_Click
        AddHandler rbDatum.CheckedChanged, AddressOf rbDatum_CheckedChanged
        AddHandler rbLfdNr.CheckedChanged, AddressOf rbLfdNr_CheckedChanged
        AddHandler rbTime.CheckedChanged, AddressOf rbTime_CheckedChanged

        'Radiobuttons initialisieren
        Select Case _DateinamenAssiConfig.TypeValue
            ' Checking a button fires the handler attached above, which sets TypeValue and fills
            ' the label. For example, TypeValue 1 checks rbDatum, and its handler shows the
            ' date-based name. A value outside 0 to 3 checks no button and leaves the label as
            ' designed.
            Case 0
                rbLfdNr.Checked = True
            Case 1
                rbDatum.Checked = True
            Case 2
                rbTime.Checked = True
            Case 3
                rbProperties.Checked = True
                ' The rbProperties handler is not attached yet, so this branch alone fills the
                ' label: it stays empty with automatic naming and ungrouped running numbers, and
                ' otherwise shows the generated name.
                If _Config.AsBoolean(Configuration.ConfigItem.DNAutomatik, Nothing) Then
                    If _DateinamenAssiConfig.LfdNrUngrouped Then
                        LabelFilename.Text = ""
                    Else
                        LabelFilename.Text = _gf.Filename
                    End If
                Else
                    LabelFilename.Text = _gf.Filename
                End If
        End Select
        ' Attached only after the initial selection, so checking rbProperties in case 3 does not
        ' overwrite the label chosen above.
        AddHandler rbProperties.CheckedChanged, AddressOf rbProperties_CheckedChanged
    End Sub

    Private Sub rbLfdNr_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' CheckedChanged fires for the button losing its check as well as the one gaining it, and
        ' the Checked test lets only the newly selected button update TypeValue and regenerate the
        ' name.
        If rbLfdNr.Checked Then
            _DateinamenAssiConfig.TypeValue = 0
            LabelFilename.Text = _gf.Filename
        End If
    End Sub

    Private Sub rbDatum_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If rbDatum.Checked Then
            _DateinamenAssiConfig.TypeValue = 1
            LabelFilename.Text = _gf.Filename
        End If
    End Sub

    Private Sub rbTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If rbTime.Checked Then
            _DateinamenAssiConfig.TypeValue = 2
            LabelFilename.Text = _gf.Filename
        End If
    End Sub

    Private Sub rbProperties_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If rbProperties.Checked Then
            _DateinamenAssiConfig.TypeValue = 3
            LabelFilename.Text = _gf.Filename
        End If
    End Sub

    ''' <summary>
    ''' Only the running-number and properties modes open a settings dialog, and closing it with OK
    ''' replaces the settings object with the one the dialog returns. With DNLfdNrUngrouped set, the
    ''' properties dialog is skipped and the label is not refreshed.
    ''' </summary>
    Private Sub Setup_Click(ByVal sender As Object, ByVal e As EventArgs)
        If rbLfdNr.Checked Then
            Dim dnbylfdnr As New DNbyLfdeNrSetup(_Config, _DLM, _gf)
            dnbylfdnr.DateinamenAssiConfig = _DateinamenAssiConfig
            If dnbylfdnr.ShowDialog = DialogResult.OK Then
                _DateinamenAssiConfig = dnbylfdnr.DateinamenAssiConfig
            End If
            dnbylfdnr.Dispose()
            LabelFilename.Text = _gf.Filename
        ElseIf rbProperties.Checked Then
            If Not _Config.AsBoolean(Configuration.ConfigItem.DNLfdNrUngrouped, "") Then
                Dim dnbypropsetup As New DNbyPropertiesSetup(_Config, _DLM, _gf)
                dnbypropsetup.DateinamenAssiConfig = _DateinamenAssiConfig
                If dnbypropsetup.ShowDialog = DialogResult.OK Then
                    _DateinamenAssiConfig = dnbypropsetup.DateinamenAssiConfig
                End If
                dnbypropsetup.Dispose()
                LabelFilename.Text = _gf.Filename
            End If
        Else
            LabelFilename.Text = _gf.Filename
        End If
    End Sub

    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Persists only the selected type, not the other settings edited in the setup dialogs.
        _Config.AsInteger(Configuration.ConfigItem.DNTypeValue, Nothing) = _DateinamenAssiConfig.TypeValue
    End Sub

End Class
