''' <summary>
''' A dialog for choosing which filename columns are visible, in what order, and with what prefix
''' and postfix text each. Assigning DateinamenAssiConfig fills the ListBoxMover through the Setup
''' setter, wrapping each DNColumnConfig in a myItem. A selection in the mover goes to
''' UpdateEditBoxes, which sets SelectedItem, so edits in the text boxes are written into that item.
''' OkBtn reads Setup back, visible items first and hidden ones after, and stores it with the
''' numbering settings in the same config object. That object is persisted through SetToConfig only
''' when the save checkbox is checked, and every edit raises ConfigChanged to the owner.
''' </summary>
Public Class DNbyPropertiesSetup
    ''' <summary>
    ''' Wraps one column config so the list shows its display name through ToString. Prefix and
    ''' postfix are held as separate strings and are copied back only by ToConfig.
    ''' </summary>
    Private Class myItem
        Public LeadingText As String
        Public TrailingText As String
        Public UserFriendlyName As String
        Public AssiConfigByColumns As Configuration.DNColumnConfig

        Public Sub New(ByVal _Column As Configuration.DNColumnConfig, ByVal _config As Configuration.ConfigClass)

            AssiConfigByColumns = _Column
            LeadingText = AssiConfigByColumns.TextBefore
            TrailingText = AssiConfigByColumns.TextAfter
            ' The custom field has no name of its own in the config, so the translated label for
            ' the running number is shown instead.
            If AssiConfigByColumns.DBFieldID = FastFinderCommons.DLM.FieldIDs.Custom Then
                UserFriendlyName = _config.trans.late(830, "Lfd. Nummer")
            Else
                ' This lookup may return an empty name, and the Setup setter skips such columns.
                UserFriendlyName = _config(AssiConfigByColumns.DBFieldID)
            End If

        End Sub

        ''' <summary>
        ''' Writes the edited texts into the same DNColumnConfig instance passed to New and returns
        ''' that instance, so the original object is changed in place.
        ''' </summary>
        Public Function ToConfig() As Configuration.DNColumnConfig

            AssiConfigByColumns.TextBefore = LeadingText
            AssiConfigByColumns.TextAfter = TrailingText

            Return AssiConfigByColumns

        End Function

        Public Overrides Function ToString() As String
            Return UserFriendlyName
        End Function
    End Class

#Region "Initialisierung"

    Private ListBoxMover As ListBoxMover
    Private Config As Configuration.ConfigClass
    Private trans As Configuration.TranslationClass
    Private DLM As DLM

#End Region

#Region "Konstrukturen"
    Public Sub New(ByVal _Config As Configuration.ConfigClass, ByVal _DLM As DLM, ByVal _gf As GenerateFileName)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' The mover is created here but is only docked and added to pnlTop in Load.
        ListBoxMover = New ListBoxMover
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzufügen.
        Config = _Config
        DLM = _DLM
        trans = Config.trans
        gf = _gf
    End Sub
#End Region

#Region "Private Fenster Member"

    Private Sub DNbyPropertiesSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = trans.late(1060, "Über Eigenschaften")

        cbDateinamenAssiSaveChanges.Text = trans.late(834, "Einstellungen abspeichern")
        OkBtn.Text = trans.late(193, "OK")
        CancelBtn.Text = trans.late(192, "Abbrechen")
        lblLeadingText.Text = trans.late(827, "Prefix:")
        lblTrailingText.Text = trans.late(832, "Postfix:")
        lblFormat.Text = trans.late(830, "Lfd. Nummer") & " " & trans.late(981, "Ausgabeformat:")
        ungroupedLfdNr.Text = trans.late(1083, "Die Nummerierung ist unabhängig von den Eigenschaften.")

        ListBoxMover.Dock = DockStyle.Fill
        pnlTop.Controls.Add(ListBoxMover)

        AddHandler LeadingText.TextChanged, AddressOf LeadingText_TextChanged
        AddHandler TrailingText.TextChanged, AddressOf TrailingText_TextChanged
        AddHandler ListBoxMover.UpdateEditBoxes, AddressOf UpdateEditBoxes
        AddHandler ListBoxMover.ConfigChanged, AddressOf ListBoxMover_ConfigChanged

        ' Comes after the AddHandler calls, so any UpdateEditBoxes event raised by this selection
        ' already reaches this form.
        ListBoxMover.SelectIndex(0)

        ' With no logged-in user, changes are always saved and the choice is hidden. With
        ' ungrouped numbering configured, saving is off and hidden. Otherwise the user decides,
        ' and the ungrouped checkbox is disabled.
        If Config.LoadedUserName Is Nothing Then
            cbDateinamenAssiSaveChanges.Checked = True
            cbDateinamenAssiSaveChanges.Visible = False
        Else

            If Config.AsBoolean(Configuration.ConfigItem.DNLfdNrUngrouped, "") Then
                cbDateinamenAssiSaveChanges.Checked = False
                cbDateinamenAssiSaveChanges.Visible = False
            Else
                cbDateinamenAssiSaveChanges.Checked = False
                cbDateinamenAssiSaveChanges.Visible = True
                ungroupedLfdNr.Enabled = False

            End If


        End If


    End Sub

    ''' <summary>
    ''' Gives pnlTop whatever height the other controls leave. For example, a form 400 high with
    ''' other controls totalling 150 gets a 250-high panel.
    ''' </summary>
    Private Sub pnlTop_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs)

        Dim h As Integer = 0
        For Each c As Control In Me.Controls
            If c IsNot pnlTop Then
                h += c.Height
            End If
        Next

        pnlTop.Height = Me.Height - h

    End Sub

    Private Property Setup() As Configuration.DNColumnConfig()

        Get

            ' Visible items fill the array first and hidden ones follow, so the array order
            ' carries the display order. Each Visible flag is reset from the list that holds the
            ' item.
            Dim Settings(ListBoxMover.Count - 1) As Configuration.DNColumnConfig

            Dim i As Integer = 0

            For Each item As myItem In ListBoxMover.getVisible
                Settings(i) = item.ToConfig
                Settings(i).Visible = True

                i += 1

            Next

            For Each item As myItem In ListBoxMover.getHidden
                Settings(i) = item.ToConfig
                Settings(i).Visible = False

                i += 1

            Next

            Return Settings

        End Get

        Set(ByVal Value As Configuration.DNColumnConfig())


            ' Clearing and reinitialising first means a second assignment replaces the entries
            ' instead of appending to them.
            ListBoxMover.Clear()
            ListBoxMover.init(trans)

            For Each c As Configuration.DNColumnConfig In Value


                Dim item As New myItem(c, Config)

                ' Columns with an empty display name are never added to the mover, so they do not
                ' appear in Setup when it is read back.
                If item.UserFriendlyName.Length > 0 Then

                    If c.Visible Then
                        ListBoxMover.Add(item, True)
                    Else
                        ListBoxMover.Add(item, False)
                    End If

                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Passes a change reported by the mover, such as a reorder, on as this form's own event.
    ''' </summary>
    Private Sub ListBoxMover_ConfigChanged()
        RaiseEvent ConfigChanged(Me)
    End Sub

#End Region


#Region "public Fenster Member"

    Friend Event ConfigChanged(ByVal Sender As Object)


#End Region

#Region "Update Bottom Edit Boxes"

    Private Sub UpdateEditBoxes(ByVal _SelectedItem As Object)

        ' SelectedItem is set before the text boxes are filled. The TextChanged handlers then find
        ' equal values and raise no ConfigChanged for this programmatic fill.
        SelectedItem = CType(_SelectedItem, myItem)
        ' With no selection, the fields are cleared and the prefix box is disabled.
        If SelectedItem Is Nothing Then
            BottomPnl.Text = ""
            TrailingText.Text = ""
            LeadingText.Text = ""
            LeadingText.Enabled = False
        Else
            BottomPnl.Text = SelectedItem.UserFriendlyName
            TrailingText.Text = SelectedItem.TrailingText
            LeadingText.Text = SelectedItem.LeadingText
            LeadingText.Enabled = True
        End If


    End Sub

    Private SelectedItem As myItem

    Private Sub LeadingText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If SelectedItem IsNot Nothing Then
            ' An event is raised only on a real difference, so refilling the box from the item
            ' does not count as a user edit.
            If SelectedItem.LeadingText <> LeadingText.Text Then
                SelectedItem.LeadingText = LeadingText.Text
                RaiseEvent ConfigChanged(Me)
            End If
        End If

    End Sub

    Private Sub TrailingText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If SelectedItem IsNot Nothing Then
            If SelectedItem.TrailingText <> TrailingText.Text Then
                SelectedItem.TrailingText = TrailingText.Text
                RaiseEvent ConfigChanged(Me)
            End If
        End If

    End Sub

#End Region

#Region "OK-Button"

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click

        ' Writes into the object given through DateinamenAssiConfig, so the caller sees these
        ' values even when they are not persisted.
        _DateinamenAssiConfig.TheColumns = Setup
        _DateinamenAssiConfig.LfdNrFormat = LfdNrFormat.Text
        _DateinamenAssiConfig.LfdNrUngrouped = ungroupedLfdNr.Checked

        If cbDateinamenAssiSaveChanges.Checked = True Then

            ' Persistence happens only here and only when the checkbox is ticked. Load may have
            ' forced it on or off.
            DateinamenAssiConfig.SetToConfig(Config)

        End If


    End Sub

#End Region

#Region "EditedSearchConfig"
    Private _DateinamenAssiConfig As Configuration.DateinamenAssiConfigClass

    Public Property DateinamenAssiConfig() As Configuration.DateinamenAssiConfigClass
        Get
            Return _DateinamenAssiConfig
        End Get
        Set(ByVal value As Configuration.DateinamenAssiConfigClass)
            _DateinamenAssiConfig = value

            ' Filling the controls from the config goes through the Setup setter, which rebuilds
            ' the mover list.
            Setup = _DateinamenAssiConfig.TheColumns
            LfdNrFormat.Text = _DateinamenAssiConfig.LfdNrFormat
            ungroupedLfdNr.Checked = _DateinamenAssiConfig.LfdNrUngrouped

        End Set
    End Property

    Dim gf As GenerateFileName

#End Region


End Class
