<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DNbyLfdeNrSetup
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbDateinamenAssiSaveChanges = New System.Windows.Forms.CheckBox()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PrefixInfo = New System.Windows.Forms.Label()
        Me.Prefix = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PrefixAnzahlStellen = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LfdNrFormat = New System.Windows.Forms.TextBox()
        Me.nTo = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nFrom = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbRange = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblLfdNrFormat = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PostfixInfo = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PostfixAnzahlStellen = New System.Windows.Forms.NumericUpDown()
        Me.Postfix = New System.Windows.Forms.ComboBox()
        Me.ButtonListeErzeugen = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PrefixAnzahlStellen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PostfixAnzahlStellen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbDateinamenAssiSaveChanges
        '
        Me.cbDateinamenAssiSaveChanges.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbDateinamenAssiSaveChanges.AutoSize = True
        Me.cbDateinamenAssiSaveChanges.Location = New System.Drawing.Point(12, 321)
        Me.cbDateinamenAssiSaveChanges.Name = "cbDateinamenAssiSaveChanges"
        Me.cbDateinamenAssiSaveChanges.Size = New System.Drawing.Size(150, 17)
        Me.cbDateinamenAssiSaveChanges.TabIndex = 73
        Me.cbDateinamenAssiSaveChanges.Text = "Einstellungen abspeichern"
        Me.cbDateinamenAssiSaveChanges.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CancelBtn.Location = New System.Drawing.Point(331, 317)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 75
        Me.CancelBtn.Text = "Abbrechen"
        '
        'OkBtn
        '
        Me.OkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkBtn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OkBtn.Location = New System.Drawing.Point(412, 317)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 74
        Me.OkBtn.Text = "OK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.PrefixInfo)
        Me.GroupBox1.Controls.Add(Me.Prefix)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.PrefixAnzahlStellen)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(488, 75)
        Me.GroupBox1.TabIndex = 76
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Prefix"
        '
        'PrefixInfo
        '
        Me.PrefixInfo.Location = New System.Drawing.Point(4, 41)
        Me.PrefixInfo.Name = "PrefixInfo"
        Me.PrefixInfo.Size = New System.Drawing.Size(100, 22)
        Me.PrefixInfo.TabIndex = 76
        Me.PrefixInfo.Text = "Info"
        Me.PrefixInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Prefix
        '
        Me.Prefix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Prefix.Location = New System.Drawing.Point(116, 43)
        Me.Prefix.Name = "Prefix"
        Me.Prefix.Size = New System.Drawing.Size(359, 21)
        Me.Prefix.Sorted = True
        Me.Prefix.TabIndex = 74
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 22)
        Me.Label3.TabIndex = 73
        Me.Label3.Text = "Anzahl Stellen"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrefixAnzahlStellen
        '
        Me.PrefixAnzahlStellen.Location = New System.Drawing.Point(116, 19)
        Me.PrefixAnzahlStellen.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.PrefixAnzahlStellen.Name = "PrefixAnzahlStellen"
        Me.PrefixAnzahlStellen.Size = New System.Drawing.Size(100, 20)
        Me.PrefixAnzahlStellen.TabIndex = 70
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.LfdNrFormat)
        Me.GroupBox2.Controls.Add(Me.nTo)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.nFrom)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cbRange)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lblLfdNrFormat)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 93)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(488, 126)
        Me.GroupBox2.TabIndex = 81
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lfd. Nummer"
        '
        'LfdNrFormat
        '
        Me.LfdNrFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LfdNrFormat.Location = New System.Drawing.Point(116, 17)
        Me.LfdNrFormat.Name = "LfdNrFormat"
        Me.LfdNrFormat.Size = New System.Drawing.Size(359, 20)
        Me.LfdNrFormat.TabIndex = 88
        '
        'nTo
        '
        Me.nTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nTo.Location = New System.Drawing.Point(116, 93)
        Me.nTo.Maximum = New Decimal(New Integer() {-1530494977, 232830, 0, 0})
        Me.nTo.Name = "nTo"
        Me.nTo.Size = New System.Drawing.Size(359, 20)
        Me.nTo.TabIndex = 84
        Me.nTo.ThousandsSeparator = True
        Me.nTo.Value = New Decimal(New Integer() {9999999, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(4, 90)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 22)
        Me.Label11.TabIndex = 87
        Me.Label11.Text = "bis:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nFrom
        '
        Me.nFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nFrom.Location = New System.Drawing.Point(116, 67)
        Me.nFrom.Maximum = New Decimal(New Integer() {-1530494977, 232830, 0, 0})
        Me.nFrom.Name = "nFrom"
        Me.nFrom.Size = New System.Drawing.Size(359, 20)
        Me.nFrom.TabIndex = 83
        Me.nFrom.ThousandsSeparator = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 22)
        Me.Label8.TabIndex = 86
        Me.Label8.Text = "von:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbRange
        '
        Me.cbRange.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbRange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRange.Items.AddRange(New Object() {"Benutzerdefiniert", "00.000.000 bis 09.999.999", "10.000.000 bis 19.999.999", "20.000.000 bis 29.999.999", "30.000.000 bis 39.999.999", "40.000.000 bis 49.999.999", "50.000.000 bis 59.999.999", "60.000.000 bis 69.999.999", "70.000.000 bis 79.999.999", "80.000.000 bis 89.999.999", "90.000.000 bis 99.999.999"})
        Me.cbRange.Location = New System.Drawing.Point(116, 40)
        Me.cbRange.MaxDropDownItems = 11
        Me.cbRange.Name = "cbRange"
        Me.cbRange.Size = New System.Drawing.Size(359, 21)
        Me.cbRange.TabIndex = 82
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 22)
        Me.Label7.TabIndex = 85
        Me.Label7.Text = "Lfd. Nr. im Bereich:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLfdNrFormat
        '
        Me.lblLfdNrFormat.Location = New System.Drawing.Point(4, 15)
        Me.lblLfdNrFormat.Name = "lblLfdNrFormat"
        Me.lblLfdNrFormat.Size = New System.Drawing.Size(100, 22)
        Me.lblLfdNrFormat.TabIndex = 81
        Me.lblLfdNrFormat.Text = "Format:"
        Me.lblLfdNrFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.PostfixInfo)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.PostfixAnzahlStellen)
        Me.GroupBox3.Controls.Add(Me.Postfix)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 225)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(488, 80)
        Me.GroupBox3.TabIndex = 82
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Postfix"
        '
        'PostfixInfo
        '
        Me.PostfixInfo.Location = New System.Drawing.Point(4, 42)
        Me.PostfixInfo.Name = "PostfixInfo"
        Me.PostfixInfo.Size = New System.Drawing.Size(100, 22)
        Me.PostfixInfo.TabIndex = 86
        Me.PostfixInfo.Text = "Postfix:"
        Me.PostfixInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 22)
        Me.Label4.TabIndex = 84
        Me.Label4.Text = "Anzahl Stellen"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PostfixAnzahlStellen
        '
        Me.PostfixAnzahlStellen.Location = New System.Drawing.Point(116, 19)
        Me.PostfixAnzahlStellen.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.PostfixAnzahlStellen.Name = "PostfixAnzahlStellen"
        Me.PostfixAnzahlStellen.Size = New System.Drawing.Size(100, 20)
        Me.PostfixAnzahlStellen.TabIndex = 83
        '
        'Postfix
        '
        Me.Postfix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Postfix.Location = New System.Drawing.Point(116, 44)
        Me.Postfix.Name = "Postfix"
        Me.Postfix.Size = New System.Drawing.Size(359, 21)
        Me.Postfix.Sorted = True
        Me.Postfix.TabIndex = 81
        '
        'ButtonListeErzeugen
        '
        Me.ButtonListeErzeugen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonListeErzeugen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonListeErzeugen.Location = New System.Drawing.Point(199, 317)
        Me.ButtonListeErzeugen.Name = "ButtonListeErzeugen"
        Me.ButtonListeErzeugen.Size = New System.Drawing.Size(123, 23)
        Me.ButtonListeErzeugen.TabIndex = 83
        Me.ButtonListeErzeugen.Text = "Liste erzeugen"
        '
        'DNbyLfdeNrSetup
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(512, 350)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.ButtonListeErzeugen)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cbDateinamenAssiSaveChanges)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DNbyLfdeNrSetup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "LaufendeNummerSetup"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PrefixAnzahlStellen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PostfixAnzahlStellen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cbDateinamenAssiSaveChanges As System.Windows.Forms.CheckBox
    Private WithEvents CancelBtn As System.Windows.Forms.Button
    Private WithEvents OkBtn As System.Windows.Forms.Button
    Private WithEvents PrefixAnzahlStellen As System.Windows.Forms.NumericUpDown
    Private WithEvents PrefixInfo As System.Windows.Forms.Label
    Private WithEvents Prefix As System.Windows.Forms.ComboBox
    Private WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents nTo As System.Windows.Forms.NumericUpDown
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents nFrom As System.Windows.Forms.NumericUpDown
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents cbRange As System.Windows.Forms.ComboBox
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents lblLfdNrFormat As System.Windows.Forms.Label
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents PostfixAnzahlStellen As System.Windows.Forms.NumericUpDown
    Private WithEvents Postfix As System.Windows.Forms.ComboBox
    Private WithEvents PostfixInfo As System.Windows.Forms.Label
    Private WithEvents ButtonListeErzeugen As System.Windows.Forms.Button
    Private WithEvents LfdNrFormat As System.Windows.Forms.TextBox
End Class
