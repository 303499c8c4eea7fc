<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListBoxMover
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ListBoxMover))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.pnlAngezeigte = New System.Windows.Forms.Panel
        Me.lblAngezeigte = New System.Windows.Forms.Label
        Me.lbxAngezeigte = New System.Windows.Forms.ListBox
        Me.pnlToolbar = New System.Windows.Forms.Panel
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ButtonUp = New System.Windows.Forms.ToolBarButton
        Me.ButtonDown = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ButtonAdd = New System.Windows.Forms.ToolBarButton
        Me.ButtonRemove = New System.Windows.Forms.ToolBarButton
        Me.imgsArrows = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlWeitere = New System.Windows.Forms.Panel
        Me.lblWeitere = New System.Windows.Forms.Label
        Me.lbxAvailable = New System.Windows.Forms.ListBox
        Me.pnlTop.SuspendLayout()
        Me.pnlAngezeigte.SuspendLayout()
        Me.pnlToolbar.SuspendLayout()
        Me.pnlWeitere.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.Controls.Add(Me.pnlAngezeigte)
        Me.pnlTop.Controls.Add(Me.pnlToolbar)
        Me.pnlTop.Controls.Add(Me.pnlWeitere)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(324, 210)
        Me.pnlTop.TabIndex = 13
        '
        'pnlAngezeigte
        '
        Me.pnlAngezeigte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlAngezeigte.Controls.Add(Me.lblAngezeigte)
        Me.pnlAngezeigte.Controls.Add(Me.lbxAngezeigte)
        Me.pnlAngezeigte.Location = New System.Drawing.Point(0, 3)
        Me.pnlAngezeigte.Name = "pnlAngezeigte"
        Me.pnlAngezeigte.Size = New System.Drawing.Size(120, 203)
        Me.pnlAngezeigte.TabIndex = 10
        '
        'lblAngezeigte
        '
        Me.lblAngezeigte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAngezeigte.Location = New System.Drawing.Point(0, 0)
        Me.lblAngezeigte.Name = "lblAngezeigte"
        Me.lblAngezeigte.Size = New System.Drawing.Size(112, 16)
        Me.lblAngezeigte.TabIndex = 10
        Me.lblAngezeigte.Text = "Angezeigte Spalten"
        '
        'lbxAngezeigte
        '
        Me.lbxAngezeigte.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbxAngezeigte.BackColor = System.Drawing.SystemColors.Control
        Me.lbxAngezeigte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbxAngezeigte.Location = New System.Drawing.Point(0, 20)
        Me.lbxAngezeigte.Name = "lbxAngezeigte"
        Me.lbxAngezeigte.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbxAngezeigte.Size = New System.Drawing.Size(120, 186)
        Me.lbxAngezeigte.TabIndex = 9
        '
        'pnlToolbar
        '
        Me.pnlToolbar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlToolbar.Controls.Add(Me.ToolBar1)
        Me.pnlToolbar.Location = New System.Drawing.Point(126, 40)
        Me.pnlToolbar.Name = "pnlToolbar"
        Me.pnlToolbar.Size = New System.Drawing.Size(32, 166)
        Me.pnlToolbar.TabIndex = 13
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.AutoSize = False
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ButtonUp, Me.ButtonDown, Me.ToolBarButton3, Me.ButtonAdd, Me.ButtonRemove})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(22, 22)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.imgsArrows
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(32, 114)
        Me.ToolBar1.TabIndex = 8
        '
        'ButtonUp
        '
        Me.ButtonUp.ImageIndex = 0
        Me.ButtonUp.Name = "ButtonUp"
        Me.ButtonUp.ToolTipText = "Ausgewähltes Spalte weiter nach vorne setzen"
        '
        'ButtonDown
        '
        Me.ButtonDown.ImageIndex = 1
        Me.ButtonDown.Name = "ButtonDown"
        Me.ButtonDown.ToolTipText = "Ausgewählte Spalte weiter nach hinten setzen"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ButtonAdd
        '
        Me.ButtonAdd.ImageIndex = 2
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.ToolTipText = "Rechts Ausgewählte Spalte hinzufügen"
        '
        'ButtonRemove
        '
        Me.ButtonRemove.ImageIndex = 3
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.ButtonRemove.ToolTipText = "Links ausgewählte Spalte entfernen"
        '
        'imgsArrows
        '
        Me.imgsArrows.ImageStream = CType(resources.GetObject("imgsArrows.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgsArrows.TransparentColor = System.Drawing.Color.Transparent
        Me.imgsArrows.Images.SetKeyName(0, "0")
        Me.imgsArrows.Images.SetKeyName(1, "1")
        Me.imgsArrows.Images.SetKeyName(2, "2")
        Me.imgsArrows.Images.SetKeyName(3, "3")
        '
        'pnlWeitere
        '
        Me.pnlWeitere.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlWeitere.Controls.Add(Me.lblWeitere)
        Me.pnlWeitere.Controls.Add(Me.lbxAvailable)
        Me.pnlWeitere.Location = New System.Drawing.Point(201, 3)
        Me.pnlWeitere.Name = "pnlWeitere"
        Me.pnlWeitere.Size = New System.Drawing.Size(120, 203)
        Me.pnlWeitere.TabIndex = 12
        '
        'lblWeitere
        '
        Me.lblWeitere.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWeitere.Location = New System.Drawing.Point(0, 0)
        Me.lblWeitere.Name = "lblWeitere"
        Me.lblWeitere.Size = New System.Drawing.Size(114, 17)
        Me.lblWeitere.TabIndex = 11
        Me.lblWeitere.Text = "Weitere Spalten"
        '
        'lbxAvailable
        '
        Me.lbxAvailable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbxAvailable.BackColor = System.Drawing.SystemColors.Control
        Me.lbxAvailable.Location = New System.Drawing.Point(0, 20)
        Me.lbxAvailable.Name = "lbxAvailable"
        Me.lbxAvailable.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbxAvailable.Size = New System.Drawing.Size(114, 186)
        Me.lbxAvailable.Sorted = True
        Me.lbxAvailable.TabIndex = 10
        '
        'ListBoxMover
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "ListBoxMover"
        Me.Size = New System.Drawing.Size(324, 209)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlAngezeigte.ResumeLayout(False)
        Me.pnlToolbar.ResumeLayout(False)
        Me.pnlWeitere.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnlTop As System.Windows.Forms.Panel
    Private WithEvents pnlAngezeigte As System.Windows.Forms.Panel
    Private WithEvents lblAngezeigte As System.Windows.Forms.Label
    Private WithEvents lbxAngezeigte As System.Windows.Forms.ListBox
    Private WithEvents pnlToolbar As System.Windows.Forms.Panel
    Private WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Private WithEvents ButtonUp As System.Windows.Forms.ToolBarButton
    Private WithEvents ButtonDown As System.Windows.Forms.ToolBarButton
    Private WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Private WithEvents ButtonAdd As System.Windows.Forms.ToolBarButton
    Private WithEvents ButtonRemove As System.Windows.Forms.ToolBarButton
    Private WithEvents pnlWeitere As System.Windows.Forms.Panel
    Private WithEvents lblWeitere As System.Windows.Forms.Label
    Private WithEvents lbxAvailable As System.Windows.Forms.ListBox
    Public WithEvents imgsArrows As System.Windows.Forms.ImageList

End Class
