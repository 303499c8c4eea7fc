<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DNbyPropertiesSetup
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
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.BottomPnl = New System.Windows.Forms.GroupBox
        Me.lblTrailingText = New System.Windows.Forms.Label
        Me.TrailingText = New System.Windows.Forms.TextBox
        Me.lblLeadingText = New System.Windows.Forms.Label
        Me.LeadingText = New System.Windows.Forms.TextBox
        Me.CancelBtn = New System.Windows.Forms.Button
        Me.OkBtn = New System.Windows.Forms.Button
        Me.cbDateinamenAssiSaveChanges = New System.Windows.Forms.CheckBox
        Me.lblFormat = New System.Windows.Forms.Label
        Me.LfdNrFormat = New System.Windows.Forms.TextBox
        Me.ungroupedLfdNr = New System.Windows.Forms.CheckBox
        Me.BottomPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTop.Location = New System.Drawing.Point(3, 5)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(478, 293)
        Me.pnlTop.TabIndex = 20
        '
        'BottomPnl
        '
        Me.BottomPnl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BottomPnl.Controls.Add(Me.lblTrailingText)
        Me.BottomPnl.Controls.Add(Me.TrailingText)
        Me.BottomPnl.Controls.Add(Me.lblLeadingText)
        Me.BottomPnl.Controls.Add(Me.LeadingText)
        Me.BottomPnl.Location = New System.Drawing.Point(3, 304)
        Me.BottomPnl.Name = "BottomPnl"
        Me.BottomPnl.Size = New System.Drawing.Size(478, 71)
        Me.BottomPnl.TabIndex = 21
        Me.BottomPnl.TabStop = False
        Me.BottomPnl.Text = "Spalteneigenschaften"
        '
        'lblTrailingText
        '
        Me.lblTrailingText.AutoSize = True
        Me.lblTrailingText.Location = New System.Drawing.Point(3, 41)
        Me.lblTrailingText.Name = "lblTrailingText"
        Me.lblTrailingText.Size = New System.Drawing.Size(67, 13)
        Me.lblTrailingText.TabIndex = 10
        Me.lblTrailingText.Text = "Text danach"
        Me.lblTrailingText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TrailingText
        '
        Me.TrailingText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrailingText.Location = New System.Drawing.Point(204, 42)
        Me.TrailingText.Name = "TrailingText"
        Me.TrailingText.Size = New System.Drawing.Size(265, 20)
        Me.TrailingText.TabIndex = 11
        '
        'lblLeadingText
        '
        Me.lblLeadingText.AutoSize = True
        Me.lblLeadingText.Location = New System.Drawing.Point(3, 15)
        Me.lblLeadingText.Name = "lblLeadingText"
        Me.lblLeadingText.Size = New System.Drawing.Size(58, 13)
        Me.lblLeadingText.TabIndex = 8
        Me.lblLeadingText.Text = "Text davor"
        Me.lblLeadingText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LeadingText
        '
        Me.LeadingText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LeadingText.Location = New System.Drawing.Point(204, 16)
        Me.LeadingText.Name = "LeadingText"
        Me.LeadingText.Size = New System.Drawing.Size(265, 20)
        Me.LeadingText.TabIndex = 9
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CancelBtn.Location = New System.Drawing.Point(322, 438)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 78
        Me.CancelBtn.Text = "Abbrechen"
        '
        'OkBtn
        '
        Me.OkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkBtn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OkBtn.Location = New System.Drawing.Point(403, 438)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 77
        Me.OkBtn.Text = "OK"
        '
        'cbDateinamenAssiSaveChanges
        '
        Me.cbDateinamenAssiSaveChanges.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbDateinamenAssiSaveChanges.AutoSize = True
        Me.cbDateinamenAssiSaveChanges.Location = New System.Drawing.Point(9, 442)
        Me.cbDateinamenAssiSaveChanges.Name = "cbDateinamenAssiSaveChanges"
        Me.cbDateinamenAssiSaveChanges.Size = New System.Drawing.Size(150, 17)
        Me.cbDateinamenAssiSaveChanges.TabIndex = 76
        Me.cbDateinamenAssiSaveChanges.Text = "Einstellungen abspeichern"
        Me.cbDateinamenAssiSaveChanges.UseVisualStyleBackColor = True
        '
        'lblFormat
        '
        Me.lblFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFormat.AutoSize = True
        Me.lblFormat.Location = New System.Drawing.Point(6, 380)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(77, 13)
        Me.lblFormat.TabIndex = 79
        Me.lblFormat.Text = "Lfde Nr Format"
        Me.lblFormat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LfdNrFormat
        '
        Me.LfdNrFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LfdNrFormat.Location = New System.Drawing.Point(207, 380)
        Me.LfdNrFormat.Name = "LfdNrFormat"
        Me.LfdNrFormat.Size = New System.Drawing.Size(265, 20)
        Me.LfdNrFormat.TabIndex = 80
        '
        'ungroupedLfdNr
        '
        Me.ungroupedLfdNr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ungroupedLfdNr.AutoSize = True
        Me.ungroupedLfdNr.Location = New System.Drawing.Point(9, 415)
        Me.ungroupedLfdNr.Name = "ungroupedLfdNr"
        Me.ungroupedLfdNr.Size = New System.Drawing.Size(79, 17)
        Me.ungroupedLfdNr.TabIndex = 81
        Me.ungroupedLfdNr.Text = "ungruppiert"
        Me.ungroupedLfdNr.UseVisualStyleBackColor = True
        '
        'DNbyPropertiesSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 468)
        Me.Controls.Add(Me.ungroupedLfdNr)
        Me.Controls.Add(Me.lblFormat)
        Me.Controls.Add(Me.LfdNrFormat)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.cbDateinamenAssiSaveChanges)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.BottomPnl)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DNbyPropertiesSetup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "DNbyPropertiesSetup"
        Me.BottomPnl.ResumeLayout(False)
        Me.BottomPnl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents pnlTop As System.Windows.Forms.Panel
    Private WithEvents BottomPnl As System.Windows.Forms.GroupBox
    Private WithEvents lblLeadingText As System.Windows.Forms.Label
    Private WithEvents LeadingText As System.Windows.Forms.TextBox
    Private WithEvents lblTrailingText As System.Windows.Forms.Label
    Private WithEvents TrailingText As System.Windows.Forms.TextBox
    Private WithEvents CancelBtn As System.Windows.Forms.Button
    Private WithEvents OkBtn As System.Windows.Forms.Button
    Private WithEvents cbDateinamenAssiSaveChanges As System.Windows.Forms.CheckBox
    Private WithEvents lblFormat As System.Windows.Forms.Label
    Private WithEvents LfdNrFormat As System.Windows.Forms.TextBox
    Private WithEvents ungroupedLfdNr As System.Windows.Forms.CheckBox
End Class
