' A user control that splits items between two list boxes, a used list (lbxAngezeigte) and a
' further list (lbxAvailable), and lets the user move selected items between them and reorder the
' used list from a toolbar. The host fills the lists through Add and reads them back through
' getVisible and getHidden. init must be called before the control loads, because Load reads the
' translations for labels and tooltips. After any toolbar click, ConfigChanged is raised so the
' host can pick up the new arrangement.
Imports System.Collections.Generic
Imports System.ComponentModel
''' <summary>
''' Dieser User Control erlaubt es, verschiedene Elemente zu gruppieren.
''' </summary>
Public Class ListBoxMover
    Dim trans As Configuration.TranslationClass

    Public Sub init(ByVal _trans As Configuration.TranslationClass)
        trans = _trans
    End Sub
    Public Sub Clear()
        lbxAngezeigte.Items.Clear()
        lbxAvailable.Items.Clear()
    End Sub
    ''' <summary>
    ''' Only the used list is targeted; an index at or past its end is ignored.
    ''' </summary>
    Public Sub SelectIndex(ByVal Index As Integer)
        If lbxAngezeigte.Items.Count > Index Then
            lbxAngezeigte.SelectedIndex = Index
        End If
    End Sub
    ''' <summary>
    ''' Visible True puts the item into the used list, False into the further list.
    ''' </summary>
    Public Sub Add(ByVal itm As Object, Optional ByVal Visible As Boolean = True)
        If Visible Then
            lbxAngezeigte.Items.Add(itm)
        Else
            lbxAvailable.Items.Add(itm)
        End If
    End Sub
    ''' <summary>
    ''' Counts the items in both lists together.
    ''' </summary>
    Public Function Count() As Integer
        Return lbxAngezeigte.Items.Count + lbxAvailable.Items.Count
    End Function
    Public ReadOnly Property getVisible() As System.Windows.Forms.ListBox.ObjectCollection
        Get
            Return lbxAngezeigte.Items
        End Get
    End Property
    Public ReadOnly Property getHidden() As System.Windows.Forms.ListBox.ObjectCollection
        Get
            Return lbxAvailable.Items
        End Get
    End Property

    Public Event UpdateEditBoxes(ByVal SelectedItem As Object)
    Public Event ConfigChanged()
    ''' <summary>
    ''' Sizing and handler wiring happen only at runtime, so the designer does not run them.
    ''' </summary>
    Private Sub ListBoxMover_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Me.DesignMode Then
            Me.Dock = DockStyle.Fill
            lblAngezeigte.Text = trans.late(228, "Verwendete Spalten")
            lblWeitere.Text = trans.late(229, "Weitere Spalten")
            ButtonUp.ToolTipText = trans.late(230, "Ausgewähltes Spalte weiter nach vorne setzen")
            ButtonDown.ToolTipText = trans.late(231, "Ausgewählte Spalte weiter nach hinten setzen")
            ButtonAdd.ToolTipText = trans.late(232, "Rechts Ausgewählte Spalte hinzufügen")
            ButtonRemove.ToolTipText = trans.late(233, "Links ausgewählte Spalte entfernen")

            AddHandler lbxAngezeigte.SelectedIndexChanged, AddressOf ListBoxVisible_SelectedIndexChanged
            AddHandler lbxAvailable.SelectedIndexChanged, AddressOf ListBoxAvailable_SelectedIndexChanged

            AddHandler ToolBar1.ButtonClick, AddressOf ToolBar1_ButtonClick

            AddHandler Me.Layout, AddressOf pnlTop_Layout
        End If
    End Sub
    ''' <summary>
    ''' Splits the width into two equal list panels with a 24 px toolbar between them, using 32 px
    ''' for the toolbar and gaps; e.g. width 232 gives Width 100, the toolbar at 104 and the right
    ''' panel at 132.
    ''' </summary>
    Private Sub pnlTop_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs)
        Dim Width As Integer = (pnlTop.Width - 32) \ 2
        pnlAngezeigte.Width = Width
        pnlToolbar.Left = Width + 4
        pnlToolbar.Width = 24
        pnlWeitere.Width = Width
        pnlWeitere.Left = Width + 32
    End Sub
    ''' <summary>
    ''' Up, Down and Remove act on the used list, so they follow its selection; Add follows the
    ''' further list's selection.
    ''' </summary>
    Private Sub UpdateToolbar()
        ButtonUp.Enabled = Not lbxAngezeigte.SelectedItem Is Nothing
        ButtonDown.Enabled = Not lbxAngezeigte.SelectedItem Is Nothing
        ButtonRemove.Enabled = Not lbxAngezeigte.SelectedItem Is Nothing

        ButtonAdd.Enabled = Not lbxAvailable.SelectedItem Is Nothing
    End Sub
    ''' <summary>
    ''' ConfigChanged is raised for every button, even when nothing was moved.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        If e.Button Is ButtonAdd Then
            Exchange(lbxAvailable, lbxAngezeigte)
        ElseIf e.Button Is ButtonRemove Then
            Exchange(lbxAngezeigte, lbxAvailable)
        ElseIf e.Button Is ButtonUp Then
            UpDown(True)
        ElseIf e.Button Is ButtonDown Then
            UpDown(False)
        End If
        RaiseEvent ConfigChanged()
    End Sub

    ''' <summary>
    ''' The selected items are copied into an array first, because removing items from FromLB
    ''' changes SelectedItems while looping.
    ''' </summary>
    Private Sub Exchange(ByVal FromLB As ListBox, ByVal ToLB As ListBox)
        Dim selected As Integer = FromLB.SelectedIndex
        Dim items(FromLB.SelectedItems.Count - 1) As Object
        FromLB.SelectedItems.CopyTo(items, 0)
        For Each itm As Object In items
            FromLB.Items.Remove(itm)
            ToLB.Items.Add(itm)
        Next

        ' Reselects the old index so the item that slid into that place becomes selected, if the
        ' list is still long enough.
        If selected >= 0 AndAlso selected < FromLB.Items.Count Then FromLB.SelectedIndex = selected
    End Sub

    Private Sub UpDown(ByVal Up As Boolean)
        Dim i As Integer
        Dim items(lbxAngezeigte.SelectedItems.Count - 1) As Object
        lbxAngezeigte.SelectedItems.CopyTo(items, 0)
        ' Moving down handles the lowest item first so neighbouring selected items do not swap
        ' with each other.
        If Not Up Then
            Array.Reverse(items)
        End If
        For Each itm As Object In items
            i = lbxAngezeigte.Items.IndexOf(itm)
            ' Once an item sits at the edge the loop stops, so later items stay put; e.g. items at
            ' 0 and 2 moved up leave both unmoved.
            If (Up And i = 0) Or (Not Up And i = lbxAngezeigte.Items.Count - 1) Then
                Exit For
            Else
                lbxAngezeigte.Items.Remove(itm)
                Dim NewIndex As Integer = i - 1
                If Not Up Then NewIndex = i + 1
                lbxAngezeigte.Items.Insert(NewIndex, itm)
            End If
        Next
        ' Remove and Insert drop the selection, so every moved item is selected again.
        Dim Index As Integer
        For Each itm As Object In items
            Index = lbxAngezeigte.Items.IndexOf(itm)

            lbxAngezeigte.SetSelected(Index, True)
        Next
    End Sub
    Private Sub ListBoxVisible_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Passes Nothing when no used item is selected.
        RaiseEvent UpdateEditBoxes(lbxAngezeigte.SelectedItem)
        UpdateToolbar()
    End Sub
    Private Sub ListBoxAvailable_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateToolbar()
    End Sub

End Class
