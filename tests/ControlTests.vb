Imports System.Reflection

Public Class ControlTests
    ''' <summary>
    ''' Renders the control at its full size through DrawToBitmap, so tests can read pixels without
    ''' putting the control on screen.
    ''' </summary>
    Private Shared Function Paint(ByVal c As Control) As Bitmap
        Dim image As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(image, New Rectangle(0, 0, c.Width, c.Height))
        Return image
    End Function

    ''' <summary>
    ''' Invokes a non-public instance method such as OnMouseEnter by reflection with one argument.
    ''' The control then handles the event as it would a real mouse action, without any input.
    ''' </summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal Method As String, ByVal Args As EventArgs)
        c.GetType().GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {Args})
    End Sub

    <Fact>
    Sub FlatButtonShowsNoBorderUntilTheMouseEntersAndSinksWhilePushed()
        ' A mid-grey background leaves room for border pixels that are either lighter or darker
        ' than it.
        Dim button As New FlatButton With {.Size = New Size(75, 23), .BackColor = Color.FromArgb(200, 200, 200)}
        Dim back As Integer = button.BackColor.ToArgb()
        Dim entered As Integer = 0
        AddHandler button.MouseEnter, Sub() entered += 1
        Dim flat As Bitmap = Paint(button)
        ' Before the mouse enters, both corners show the plain back colour, so no border is drawn.
        Assert.Equal(back, flat.GetPixel(0, 0).ToArgb())
        Assert.Equal(back, flat.GetPixel(74, 22).ToArgb())

        Raise(button, "OnMouseEnter", EventArgs.Empty)
        Assert.Equal(1, entered)
        Dim raised As Bitmap = Paint(button)
        ' The raised look has a top-left edge that is brighter than the bottom-right edge.
        Assert.True(raised.GetPixel(0, 0).GetBrightness() > raised.GetPixel(74, 22).GetBrightness())
        button.Enabled = False
        ' A disabled button draws no border even though no leave event has come yet.
        Assert.Equal(back, Paint(button).GetPixel(0, 0).ToArgb())
        button.Enabled = True

        Raise(button, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Dim sunken As Bitmap = Paint(button)
        ' While the button is pushed, the light and dark edges swap, so the top-left is now the
        ' darker one.
        Assert.True(sunken.GetPixel(0, 0).GetBrightness() < sunken.GetPixel(74, 22).GetBrightness())

        Raise(button, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Raise(button, "OnMouseLeave", EventArgs.Empty)
        ' After the release and the leave, the border disappears again.
        Assert.Equal(back, Paint(button).GetPixel(0, 0).ToArgb())
    End Sub

    <Fact>
    Sub RaisedPanelPaintsFixed3DItselfAndHandsFixedSingleToTheBase()
        Dim panel As New RaisedPanel With {.Size = New Size(40, 30), .BackColor = Color.FromArgb(200, 200, 200)}
        panel.BorderStyle = BorderStyle.Fixed3D
        ' Fixed3D is kept away from the base Panel, which stays at None. The 3D edge in the
        ' picture is therefore painted by RaisedPanel itself.
        Assert.Equal(BorderStyle.None, CType(panel, Panel).BorderStyle)
        Dim image As Bitmap = Paint(panel)
        Assert.NotEqual(panel.BackColor.ToArgb(), image.GetPixel(0, 0).ToArgb())
        ' The centre keeps the back colour, so only the edge is painted.
        Assert.Equal(panel.BackColor.ToArgb(), image.GetPixel(20, 15).ToArgb())

        panel.BorderStyle = BorderStyle.FixedSingle
        ' FixedSingle, unlike Fixed3D, is passed to the base Panel unchanged.
        Assert.Equal(BorderStyle.FixedSingle, CType(panel, Panel).BorderStyle)
    End Sub

    <Fact>
    Sub ImagesFindFileTypesAndStatusByKey()
        Dim images As New Images()
        Assert.Equal(3, images.ImageLists(DLM.FieldIDs.Erweiterung).Images.IndexOfKey(".par"))
        Assert.Equal(3, images.ImageLists(DLM.FieldIDs.Status).Images.IndexOfKey("3"))
        ' The status list holds eight images. Index 7, the last of them, is what StatusLabel uses
        ' for an unknown status below.
        Assert.Equal(8, images.ImageLists(DLM.FieldIDs.Status).Images.Count)
        Assert.Equal(New Size(32, 32), images.imgsMainMenuBig.ImageSize)
    End Sub

    <Fact>
    Sub StatusLabelDescribesEachStatusWithItsImage()
        Dim label As New StatusLabel With {.ImageList = New Images().imgsSEStatus}
        label.Status = 3
        ' Without a Config the label has no status texts, so it shows "Status" and the number
        ' behind leading spaces that Trim removes.
        Assert.Equal("Status 3", label.Text.Trim())
        label.Config = NewConfig()
        Dim texts As String() = {"Verfügbar", "In Arbeit", "Wird geprüft", "Freigegeben", "Festgeschrieben", "Ungültig"}
        For status As Integer = 0 To 5
            label.Status = status
            ' With a Config, each status from 0 to 5 gets its text and its number in brackets, and
            ' its image index equals the status. The seven leading spaces come from TextDistance,
            ' as setting that to 0 below shows.
            Assert.Equal("       " & texts(status) & " (" & status & ")", label.Text)
            Assert.Equal(status, label.ImageIndex)
        Next
        label.Status = 9
        Assert.Equal("       Unbekannter Status (9)", label.Text)
        ' A status outside 0 to 5 gets a generic text and image index 7.
        Assert.Equal(7, label.ImageIndex)
        label.TextDistance = 0
        Assert.Equal("Unbekannter Status (9)", label.Text)
    End Sub

    <Fact>
    Sub ListBoxMoverMovesItemsWithItsToolbarButtons()
        Dim mover As New ListBoxMover()
        mover.init(NewConfig().trans)
        For Each item As String In {"A", "B", "C"}
            mover.Add(item)
        Next
        ' Items added without a second argument go to the visible list. False puts "X" into the
        ' hidden list instead.
        mover.Add("X", False)
        Dim form As New Form()
        form.Controls.Add(mover)
        form.Show()
        Dim visible As ListBox = Find(Of ListBox)(mover, "lbxAngezeigte")
        Dim hidden As ListBox = Find(Of ListBox)(mover, "lbxAvailable")
        Dim changes As Integer = 0
        AddHandler mover.ConfigChanged, Sub() changes += 1
        ' click(n) presses toolbar button n. The steps below show that 0 moves the selected
        ' visible item up, 1 moves it down, 3 shows the selected hidden item at the end, and 4
        ' hides the selected visible item.
        Dim click = Sub(index As Integer) ClickToolbar(mover, index)

        hidden.SelectedIndex = 0
        click(3)
        Assert.Equal({"A", "B", "C", "X"}, mover.getVisible.Cast(Of String)())
        Assert.Empty(mover.getHidden)

        ' Clearing first leaves exactly one selected item, whatever the previous moves left
        ' selected.
        visible.ClearSelected()
        visible.SelectedIndex = 0
        click(0)
        ' Moving up the first item changes nothing.
        Assert.Equal({"A", "B", "C", "X"}, mover.getVisible.Cast(Of String)())
        click(1)
        Assert.Equal({"B", "A", "C", "X"}, mover.getVisible.Cast(Of String)())
        visible.ClearSelected()
        visible.SelectedIndex = 3
        click(1)
        ' Moving down the last item changes nothing.
        Assert.Equal({"B", "A", "C", "X"}, mover.getVisible.Cast(Of String)())
        click(0)
        Assert.Equal({"B", "A", "X", "C"}, mover.getVisible.Cast(Of String)())

        visible.ClearSelected()
        visible.SelectedIndex = 1
        click(4)
        Assert.Equal({"B", "X", "C"}, mover.getVisible.Cast(Of String)())
        Assert.Equal({"A"}, mover.getHidden.Cast(Of String)())
        ' The selection stays at index 1, which now holds the item that followed the hidden one.
        Assert.Equal(1, visible.SelectedIndex)
        ' Six clicks raise six ConfigChanged events, so the event fires even for the two clicks
        ' that moved nothing.
        Assert.Equal(6, changes)
        form.Close()
    End Sub
End Class
