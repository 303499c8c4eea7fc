<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateinamenAssistent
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
        Me.rbLfdNr = New System.Windows.Forms.RadioButton
        Me.rbDatum = New System.Windows.Forms.RadioButton
        Me.rbTime = New System.Windows.Forms.RadioButton
        Me.LabelFilename = New System.Windows.Forms.Label
        Me.CancelBtn = New System.Windows.Forms.Button
        Me.OkBtn = New System.Windows.Forms.Button
        Me.rbProperties = New System.Windows.Forms.RadioButton
        Me.Setup = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rbLfdNr
        '
        Me.rbLfdNr.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbLfdNr.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbLfdNr.Location = New System.Drawing.Point(0, 0)
        Me.rbLfdNr.Name = "rbLfdNr"
        Me.rbLfdNr.Size = New System.Drawing.Size(484, 24)
        Me.rbLfdNr.TabIndex = 1
        Me.rbLfdNr.Text = "über laufende Nummer"
        '
        'rbDatum
        '
        Me.rbDatum.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbDatum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbDatum.Location = New System.Drawing.Point(0, 24)
        Me.rbDatum.Name = "rbDatum"
        Me.rbDatum.Size = New System.Drawing.Size(484, 24)
        Me.rbDatum.TabIndex = 55
        Me.rbDatum.Text = "über Datum und eindeutige 3-stellige Nummer"
        '
        'rbTime
        '
        Me.rbTime.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbTime.Location = New System.Drawing.Point(0, 48)
        Me.rbTime.Name = "rbTime"
        Me.rbTime.Size = New System.Drawing.Size(484, 24)
        Me.rbTime.TabIndex = 56
        Me.rbTime.Text = "über Datum und Uhrzeit"
        '
        'LabelFilename
        '
        Me.LabelFilename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelFilename.BackColor = System.Drawing.SystemColors.Info
        Me.LabelFilename.ForeColor = System.Drawing.SystemColors.InfoText
        Me.LabelFilename.Location = New System.Drawing.Point(9, 108)
        Me.LabelFilename.Name = "LabelFilename"
        Me.LabelFilename.Size = New System.Drawing.Size(463, 38)
        Me.LabelFilename.TabIndex = 60
        Me.LabelFilename.Text = "LabelFilename"
        Me.LabelFilename.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CancelBtn.Location = New System.Drawing.Point(397, 149)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 59
        Me.CancelBtn.Text = "Abbrechen"
        '
        'OkBtn
        '
        Me.OkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkBtn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OkBtn.Location = New System.Drawing.Point(316, 149)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 58
        Me.OkBtn.Text = "OK"
        '
        'rbProperties
        '
        Me.rbProperties.Dock = System.Windows.Forms.DockStyle.Top
        Me.rbProperties.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbProperties.Location = New System.Drawing.Point(0, 72)
        Me.rbProperties.Name = "rbProperties"
        Me.rbProperties.Size = New System.Drawing.Size(484, 24)
        Me.rbProperties.TabIndex = 61
        Me.rbProperties.Text = "über Eigenschaften"
        '
        'Setup
        '
        Me.Setup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Setup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Setup.Location = New System.Drawing.Point(12, 149)
        Me.Setup.Name = "Setup"
        Me.Setup.Size = New System.Drawing.Size(75, 23)
        Me.Setup.TabIndex = 62
        Me.Setup.Text = "Setup"
        '
        'DateinamenAssistent
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(484, 182)
        Me.Controls.Add(Me.Setup)
        Me.Controls.Add(Me.rbProperties)
        Me.Controls.Add(Me.LabelFilename)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.rbTime)
        Me.Controls.Add(Me.rbDatum)
        Me.Controls.Add(Me.rbLfdNr)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DateinamenAssistent"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "DateinamenAssistent"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents rbLfdNr As System.Windows.Forms.RadioButton
    Private WithEvents rbDatum As System.Windows.Forms.RadioButton
    Private WithEvents rbTime As System.Windows.Forms.RadioButton
    Private WithEvents LabelFilename As System.Windows.Forms.Label
    Private WithEvents CancelBtn As System.Windows.Forms.Button
    Private WithEvents OkBtn As System.Windows.Forms.Button
    Private WithEvents rbProperties As System.Windows.Forms.RadioButton
    Private WithEvents Setup As System.Windows.Forms.Button
End Class
