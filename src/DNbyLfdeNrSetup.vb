' A settings dialog for a file-name pattern made of a prefix length, a running-number format with
' a number range, and a postfix length, kept in a DateinamenAssiConfigClass. Callers set
' DateinamenAssiConfig before the form loads, since Load reads the stored range from it. Load
' translates the captions, builds the range list from the format, and only then attaches the
' change handlers, so filling the controls does not set off rebuilds. Changing a length or the
' format rebuilds the placeholders and the range list, and editing From or To switches the range
' to the custom entry. With a GenerateFileName, the list button fills the prefix and postfix
' drop-downs, and OK writes the settings back when the save box is checked.
Imports Microsoft.VisualBasic, FastFinderCommons.Configuration
Imports System

Public Class DNbyLfdeNrSetup
    Private Config As ConfigClass
    Private DLM As DLM
    Private gf As GenerateFileName
    Private trans As TranslationClass
    Private _DateinamenAssiConfig As DateinamenAssiConfigClass
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Holds 10 to the power of (format length − 1), as set by ChangeLfdNr. For example, a
    ''' four-character format gives 1000, so the whole span is 0..9999 and each of the ten
    ''' sub-ranges covers 1000 numbers.
    ''' </summary>
    Private ZehnHochAnz As Long = 1
    ''' <summary>
    ''' True while cbRange_SelectedIndexChanged moves nFrom and nTo, so their ValueChanged handlers
    ''' do not turn the selection back to the custom entry.
    ''' </summary>
    Private cbRangeChanging As Boolean = False

    Public Sub New(ByVal _Config As ConfigClass, ByVal _DLM As DLM, ByVal _gf As GenerateFileName)

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Config = _Config
        DLM = _DLM
        trans = Config.trans

        ToolTip1 = New System.Windows.Forms.ToolTip()
        ToolTip1.AutomaticDelay = 0
        ToolTip1.ShowAlways = True

        gf = _gf
    End Sub

    ''' <summary>
    ''' Get copies the current control values into the held object and returns that same object, so
    ''' Set must have supplied one first. Set loads the controls from it and cuts any stored prefix
    ''' or postfix longer than its allowed length.
    ''' </summary>
    Property DateinamenAssiConfig() As DateinamenAssiConfigClass
        Get
            _DateinamenAssiConfig.PrefixLength = Decimal.ToInt32(PrefixAnzahlStellen.Value)
            _DateinamenAssiConfig.LfdNrFormat = LfdNrFormat.Text
            _DateinamenAssiConfig.PostfixLength = Decimal.ToInt32(PostfixAnzahlStellen.Value)
            _DateinamenAssiConfig.LastPrefix = Prefix.Text
            _DateinamenAssiConfig.FromValue = nFrom.Value
            _DateinamenAssiConfig.ToValue = nTo.Value
            _DateinamenAssiConfig.LastPostfix = Postfix.Text
            _DateinamenAssiConfig.Range = cbRange.SelectedIndex
            Return _DateinamenAssiConfig
        End Get
        Set(ByVal Value As DateinamenAssiConfigClass)
            _DateinamenAssiConfig = Value

            ' When Set runs before Load, no ValueChanged handlers are attached yet, so these
            ' assignments do not replace the stored prefix and postfix with placeholders.
            PrefixAnzahlStellen.Value = _DateinamenAssiConfig.PrefixLength
            LfdNrFormat.Text = _DateinamenAssiConfig.LfdNrFormat
            PostfixAnzahlStellen.Value = _DateinamenAssiConfig.PostfixLength

            Prefix.Items.Clear()
            Prefix.MaxLength = Convert.ToInt32(PrefixAnzahlStellen.Value)

            Prefix.Text = _DateinamenAssiConfig.LastPrefix
            ' A length of -1 (any prefix) keeps the stored "%".
            If PrefixAnzahlStellen.Value >= 0 AndAlso Prefix.Text.Length > Prefix.MaxLength Then
                Prefix.Text = Prefix.Text.Substring(0, Prefix.MaxLength)
            End If
            nFrom.Value = _DateinamenAssiConfig.FromValue
            nTo.Value = _DateinamenAssiConfig.ToValue

            Postfix.Items.Clear()

            cbRange.SelectedIndex = _DateinamenAssiConfig.Range

            Postfix.MaxLength = Convert.ToInt32(PostfixAnzahlStellen.Value)

            Postfix.Text = _DateinamenAssiConfig.LastPostfix
            If PostfixAnzahlStellen.Value >= 0 AndAlso Postfix.Text.Length > Postfix.MaxLength Then
                Postfix.Text = Postfix.Text.Substring(0, Postfix.MaxLength)
            End If

            ' Known prefixes and postfixes are offered in the drop-downs only after the texts are
            ' set, and adding items leaves the typed text as it is.
            If Not gf Is Nothing Then
                Prefix.Items.AddRange(gf.PrefixList.ToArray)
                Postfix.Items.AddRange(gf.PostfixList.ToArray)
            End If
        End Set
    End Property

    Private Sub LaufendeNummerSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OkBtn.Text = trans.late(193, "OK")
        CancelBtn.Text = trans.late(192, "Abbrechen")
        GroupBox1.Text = trans.late(829, "Prefix")
        Label3.Text = trans.late(828, "Anzahl Stellen:")
        PrefixInfo.Text = trans.late(827, "Prefix:")
        ButtonListeErzeugen.Text = trans.late(833, "Liste erzeugen")
        GroupBox2.Text = trans.late(830, "Lfd. Nummer")
        lblLfdNrFormat.Text = trans.late(981, "Ausgabeformat:")
        Label7.Text = trans.late(822, "Lfd. Nr. im Bereich:")
        Label8.Text = trans.late(823, "von:")
        Label11.Text = trans.late(824, "bis:")
        GroupBox3.Text = trans.late(831, "Postfix")
        Label4.Text = trans.late(828, "Anzahl Stellen:")
        PostfixInfo.Text = trans.late(832, "Postfix:")
        cbDateinamenAssiSaveChanges.Text = trans.late(834, "Einstellungen abspeichern")

        Dim HelpText = "Bei _ als Platzhalter wird über alle Pre/Postfixe gesucht, sonst über den eingegebenen." & vbNewLine & _
                       "Nach Erzeugen der Liste stehen die möglichen Pre/Postfixe in der DropDown Liste zur Auswahl." & vbNewLine & _
                       "Bei Ok wird die Auswahl übernommen."
        ToolTip1.SetToolTip(Prefix, HelpText)
        ToolTip1.AutoPopDelay = 100000
        ToolTip1.InitialDelay = 100
        ToolTip1.ReshowDelay = 10

        ' This builds the range entries from the stored format. It also selects the whole span,
        ' which the next line overrides with the saved index.
        ChangeLfdNr()

        cbRange.SelectedIndex = _DateinamenAssiConfig.Range
        ' Called directly because the handler is not attached yet, so the From/To limits still
        ' match the saved range entry.
        cbRange_SelectedIndexChanged(cbRange, Nothing)

        ' The handlers are attached only now, so the setup above does not run Change(), which
        ' would overwrite prefix, postfix and range with defaults.
        AddHandler PrefixAnzahlStellen.ValueChanged, AddressOf PrefixAnzahlStellen_ValueChanged
        AddHandler LfdNrFormat.TextChanged, AddressOf LfdNummerAnzahlStellen_ValueChanged
        AddHandler PostfixAnzahlStellen.ValueChanged, AddressOf PostfixAnzahlStellen_ValueChanged
        AddHandler cbRange.SelectedIndexChanged, AddressOf cbRange_SelectedIndexChanged
        AddHandler nFrom.ValueChanged, AddressOf nFrom_ValueChanged
        AddHandler nTo.ValueChanged, AddressOf nTo_ValueChanged
        AddHandler OkBtn.Click, AddressOf OkButton_Click
        AddHandler ButtonListeErzeugen.Click, AddressOf ButtonListeErzeugen_Click

        ' Without a GenerateFileName the list cannot be built, and saving is forced on and hidden,
        ' so OK always writes the config.
        If gf Is Nothing Then
            ButtonListeErzeugen.Enabled = False
            ButtonListeErzeugen.Visible = False
            cbDateinamenAssiSaveChanges.Checked = True
            cbDateinamenAssiSaveChanges.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is the custom entry: it widens the limits to the whole span and keeps the values.
    ''' Index 1 selects the whole span, 0 to 10*ZehnHochAnz − 1. Index 2 and above select one of the
    ''' ten sub-ranges.
    ''' </summary>
    Private Sub cbRange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Value As Integer = CType(sender, ComboBox).SelectedIndex
        cbRangeChanging = True
        If Value = 0 Then
            nFrom.Minimum = 0
            nFrom.Maximum = ((10 * ZehnHochAnz) - 1)

            nTo.Minimum = 0
            nTo.Maximum = ((10 * ZehnHochAnz) - 1)

            nFrom.Focus()
        ElseIf Value = 1 Then
            nFrom.Minimum = 0
            nFrom.Maximum = ((10 * ZehnHochAnz) - 1)

            nTo.Minimum = 0
            nTo.Maximum = ((10 * ZehnHochAnz) - 1)

            nFrom.Value = 0
            nTo.Value = ((10 * ZehnHochAnz) - 1)
        Else
            ' For sub-ranges, the index minus 1 is the upper multiplier. For example, with
            ' ZehnHochAnz = 100, index 4 gives Value 3, so the range is 200..299.
            Value -= 1
            nFrom.Minimum = ((Value - 1) * (ZehnHochAnz))
            nTo.Maximum = (Value * (ZehnHochAnz) - 1)

            nFrom.Value = ((Value - 1) * (ZehnHochAnz))
            nTo.Value = (Value * (ZehnHochAnz) - 1)
        End If
        cbRangeChanging = False
    End Sub

    Private Sub nFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A manual edit of From marks the range as custom. Selecting index 0 then only widens the
        ' limits and keeps the typed values.
        If Not cbRangeChanging Then cbRange.SelectedIndex = 0
    End Sub

    Private Sub nTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not cbRangeChanging Then cbRange.SelectedIndex = 0
    End Sub

    Private Sub PrefixAnzahlStellen_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Change()
    End Sub

    Private Sub LfdNummerAnzahlStellen_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Change()
    End Sub

    Private Sub PostfixAnzahlStellen_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Change()
    End Sub

    ''' <summary>
    ''' Any change of a length or the format rebuilds all three parts. The range therefore returns
    ''' to the whole span, and the prefix and postfix fall back to their placeholders.
    ''' </summary>
    Private Sub Change()
        ChangePrefix()
        ChangeLfdNr()
        ChangePostfix()
    End Sub

    Private Sub ChangePrefix()
        ' A length of 0 means no prefix and -1 means any prefix, shown as "%". A positive n shows
        ' n underscores, which the tooltip describes as a search over all prefixes of that length.
        If PrefixAnzahlStellen.Value = 0 Then
            PrefixInfo.Text = trans.late(845, "ohne Prefix")
            Prefix.Visible = False
            Prefix.Items.Clear()
            Prefix.Text = ""
        ElseIf PrefixAnzahlStellen.Value = -1 Then
            PrefixInfo.Text = trans.late(846, "mit beliebigem Prefix")
            Prefix.Visible = True
            Prefix.Items.Clear()
            Prefix.Items.Add("%")
            Prefix.SelectedItem = "%"
        Else
            PrefixInfo.Text = trans.late(847, "mit ") + _
                               PrefixAnzahlStellen.Value.ToString + _
                               trans.late(848, " Stellen Prefix:")
            Prefix.Visible = True
            Dim help = ""
            For i As Integer = 1 To Convert.ToInt32(PrefixAnzahlStellen.Value)
                help = help + "_"
            Next
            Prefix.MaxLength = Convert.ToInt32(PrefixAnzahlStellen.Value)
            Prefix.Items.Clear()
            Prefix.Items.Add(help)
            Prefix.SelectedItem = help
        End If

    End Sub

    ''' <summary>
    ''' Only the length of LfdNrFormat.Text counts here. Each extra character adds a "0" to the
    ''' display pattern and multiplies ZehnHochAnz by 10, and a group separator goes before every
    ''' third digit from the right. For example, four characters give the pattern "0,000" and
    ''' ZehnHochAnz 1000.
    ''' </summary>
    Private Sub ChangeLfdNr()
        Dim help As String = "0"
        cbRange.Items.Clear()
        cbRange.Items.Add(trans.late(836, "Benutzerdefiniert"))
        ZehnHochAnz = 1

        For i As Integer = 1 To LfdNrFormat.Text.Length - 1

            help = "0" + help
            If (i + 1) Mod 3 = 0 Then
                help = "," + help
            End If
            ZehnHochAnz *= 10
        Next

        ' Entry 1 is the whole span. The ten entries added next take indices 2..11, which matches
        ' the index arithmetic in cbRange_SelectedIndexChanged.
        cbRange.Items.Add(Format(0, help) + trans.late(837, " bis ") + Format((10 * ZehnHochAnz - 1), help))

        For i As Integer = 0 To 9
            cbRange.Items.Add(Format((i * ZehnHochAnz), help) + trans.late(837, " bis ") + Format(((i + 1) * ZehnHochAnz - 1), help))
        Next
        ' Once the handler is attached, this selection also sets nFrom and nTo to the whole span.
        cbRange.SelectedIndex = 1
    End Sub

    Private Sub ChangePostfix()
        ' Postfix lengths follow the same rules as ChangePrefix: 0 hides the field, -1 shows "%",
        ' and n shows n underscores.
        If PostfixAnzahlStellen.Value = 0 Then
            PostfixInfo.Text = trans.late(850, "ohne Postfix")
            Postfix.Visible = False
            Postfix.Items.Clear()
            Postfix.Text = ""
        ElseIf PostfixAnzahlStellen.Value = -1 Then
            PostfixInfo.Text = trans.late(851, "mit beliebigem Postfix")
            Postfix.Visible = True
            Postfix.Items.Clear()
            Postfix.Items.Add("%")
            Postfix.SelectedItem = "%"
        Else
            PostfixInfo.Text = trans.late(852, "mit ") + _
                               PostfixAnzahlStellen.Value.ToString + _
                               trans.late(853, " Stellen Postfix:")
            Postfix.Visible = True
            Dim help = ""
            For i As Integer = 1 To Convert.ToInt32(PostfixAnzahlStellen.Value)
                help = help + "_"
            Next
            Postfix.MaxLength = Convert.ToInt32(PostfixAnzahlStellen.Value)
            Postfix.Items.Clear()
            Postfix.Items.Add(help)
            Postfix.SelectedItem = help
        End If
    End Sub

    ''' <summary>
    ''' The DateinamenAssiConfig getter first copies the current control values, so the saved
    ''' settings are what the dialog shows.
    ''' </summary>
    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If cbDateinamenAssiSaveChanges.Checked Then
            DateinamenAssiConfig.SetToConfig(Config)
        End If
    End Sub

    ''' <summary>
    ''' The prefix and postfix are blanked before the config is taken ("%" is used when the prefix
    ''' length is below 0), so gf gets them without the user's current entries. Filename is read
    ''' before PrefixList and PostfixList are used to fill the drop-downs.
    ''' </summary>
    Private Sub ButtonListeErzeugen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim altPrefix = Me.Prefix.Text : Dim altPostfix = Me.Postfix.Text

        Me.Prefix.Text = ""

        If PrefixAnzahlStellen.Value < 0 Then
            Me.Prefix.Text = "%"
        End If

        Me.Postfix.Text = ""

        gf.DateinamenAssiConfig = Me.DateinamenAssiConfig
        Dim dateiname = gf.Filename

        'setze Prefix und Postfix in Me.PrefixFeld und Me.PostfixFeld
        Me.Prefix.Items.Clear()
        Me.Prefix.Items.AddRange(gf.PrefixList.ToArray)
        Me.Postfix.Items.Clear()
        Me.Postfix.Items.AddRange(gf.PostfixList.ToArray)

        ' The user's earlier texts are restored after the drop-downs are refilled, so building the
        ' list does not change the current choice.
        Me.Prefix.Text = altPrefix : Me.Postfix.Text = altPostfix

    End Sub
End Class
