''' <summary>
''' A Button that draws itself from a set of ButtonState bits instead of the framework's own
''' rendering. The mouse, key and Enabled overrides set or clear the Flat, Pushed and Inactive bits
''' through the State property, whose setter repaints on every change. OnPaint then reads those bits
''' to choose the face offset, face colour, greyed drawing and border style. Checked is read by
''' OnPaint but nothing here sets it, so only a derived class can. Starting at Flat means no border
''' shows until the pointer enters.
''' </summary>
Public Class FlatButton
    Inherits System.Windows.Forms.Button

    ''' <summary>
    ''' Turning on UserPaint after InitializeComponent makes the control draw itself through this
    ''' class's OnPaint.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        SetStyle(System.Windows.Forms.ControlStyles.UserPaint, True)
    End Sub

    ''' <summary>
    ''' Holds ButtonState bits combined with Or, so several can be set at once, for example Flat and
    ''' Inactive on a disabled button with the pointer outside.
    ''' </summary>
    Private sState As System.Windows.Forms.ButtonState = ButtonState.Flat
    Protected Property State() As System.Windows.Forms.ButtonState
        Get
            Return sState
        End Get
        Set(ByVal Value As System.Windows.Forms.ButtonState)
            sState = Value
            ' Invalidate queues a repaint, so any change to the bits shows without callers asking
            ' for one.
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        ' For an 80x24 button the face is (1,1,79,23); when pushed or checked it becomes
        ' (2,2,78,22), moving the image and text one pixel down and right.
        Dim rectFace As Rectangle = New Rectangle(1, 1, (Width - 1), (Height - 1))
        Dim crFace As Color
        Dim rectRest As Rectangle

        If ((State And ButtonState.Checked) = ButtonState.Checked) Or ((State And ButtonState.Pushed) = ButtonState.Pushed) Then
            rectFace.X += 1
            rectFace.Y += 1
            rectFace.Width -= 1
            rectFace.Height -= 1
        End If

        rectRest = New Rectangle(0, 0, Width, Height)
        'Draw the face and border of the button
        crFace = BackColor
        ' Only Checked lightens the face; Pushed changes just the offset and border.
        If ((State And ButtonState.Checked) = ButtonState.Checked) Then
            crFace = ControlPaint.LightLight(crFace)
        End If
        Dim crText As Color = ForeColor

        ' Clear fills the whole control with the face colour, wiping the previous paint before the
        ' image and text go on top.
        pevent.Graphics.Clear(crFace)

        'Calculate the postion for the image
        If Not Image Is Nothing Then
            Dim pointImg As Point = New Point

            Select Case ImageAlign
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight : pointImg.Y = rectFace.Y
                ' With a face height of 23 and a 16-pixel image, Y is 1 + CInt(3.5) = 5, since
                ' CInt rounds halves to the even number.
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight : pointImg.Y = rectFace.Y + CInt((rectFace.Height - Image.Height) / 2)
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight : pointImg.Y = rectFace.Y + rectFace.Height - Image.Height
            End Select

            Select Case ImageAlign
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft : pointImg.X = rectFace.X
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter : pointImg.X = rectFace.X + CInt((rectFace.Width - Image.Width) / 2)
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight : pointImg.X = rectFace.X + rectFace.Width - Image.Width
            End Select

            If ((State And ButtonState.Inactive) = ButtonState.Inactive) Then
                ' The greyed image is drawn against the face colour so it blends with the
                ' lightened or plain background.
                ControlPaint.DrawImageDisabled(pevent.Graphics, Image, pointImg.X, pointImg.Y, crFace)
            Else
                pevent.Graphics.DrawImage(Image, pointImg.X, pointImg.Y)
            End If
        End If

        'Draw the text
        If Text.Length > 0 Then
            Dim cf As StringFormat = StringFormat.GenericDefault

            Select Case TextAlign
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft : cf.Alignment = StringAlignment.Near
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter : cf.Alignment = StringAlignment.Center
                ' Case Else takes the three right-hand alignments.
                Case Else : cf.Alignment = StringAlignment.Far
            End Select

            Select Case TextAlign
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight : cf.LineAlignment = StringAlignment.Near
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight : cf.LineAlignment = StringAlignment.Center
                Case Else : cf.LineAlignment = StringAlignment.Far
            End Select
            ' Text wider than the face is cut and ends in an ellipsis instead of spilling past the
            ' border.
            cf.Trimming = System.Drawing.StringTrimming.EllipsisCharacter

            Dim rectText As System.Drawing.RectangleF = New RectangleF(rectFace.X, rectFace.Y, rectFace.Width, rectFace.Height)
            If ((State And ButtonState.Inactive) = ButtonState.Inactive) Then
                ControlPaint.DrawStringDisabled(pevent.Graphics, Text, Font, crText, rectText, cf)
            Else
                Using textBrush As New SolidBrush(crText)
                    pevent.Graphics.DrawString(Text, Font, textBrush, rectText, cf)
                End Using
            End If
            cf.Dispose()
        End If

        ' Later tests override earlier ones, so Inactive beats Pushed and Checked, which beat
        ' Flat; Flat with Pushed gives SunkenOuter, while Flat with Inactive gives Flat.
        Dim b3dStyle As Border3DStyle = Border3DStyle.RaisedInner
        If ((State And ButtonState.Flat) = ButtonState.Flat) Then b3dStyle = Border3DStyle.Flat
        If ((State And ButtonState.Pushed) = ButtonState.Pushed) Then b3dStyle = Border3DStyle.SunkenOuter
        If ((State And ButtonState.Checked) = ButtonState.Checked) Then b3dStyle = Border3DStyle.SunkenOuter
        If ((State And ButtonState.Inactive) = ButtonState.Inactive) Then b3dStyle = Border3DStyle.Flat

        'And draw a border if its not flat
        If (b3dStyle <> Border3DStyle.Flat) Then
            ' The border is drawn after the content, on the full control rectangle, so it sits on
            ' top of any image edge.
            ControlPaint.DrawBorder3D(pevent.Graphics, rectRest, b3dStyle)
        End If

        If ContainsFocus Then
            ' The focus rectangle sits one pixel inside the border.
            ControlPaint.DrawFocusRectangle(pevent.Graphics, New Rectangle(rectRest.X + 1, rectRest.Y + 1, rectRest.Width - 2, rectRest.Height - 2))
        End If
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal eventargs As System.EventArgs)
        MyBase.OnMouseEnter(eventargs)
        ' Entering clears Flat, so the raised border appears while the pointer is over the button.
        State = (State And Not System.Windows.Forms.ButtonState.Flat)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal eventargs As System.EventArgs)
        MyBase.OnMouseLeave(eventargs)
        ' Leaving sets Flat again, which hides the border unless Pushed or Checked is also set.
        State = (State Or System.Windows.Forms.ButtonState.Flat)
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        ' A disabled button is painted Inactive: greyed, and with no border.
        If Enabled Then
            State = (State And Not System.Windows.Forms.ButtonState.Inactive)
        Else
            State = (State Or System.Windows.Forms.ButtonState.Inactive)
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(mevent)
        ' Pushed stays set until OnMouseUp clears it.
        State = (State Or System.Windows.Forms.ButtonState.Pushed)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(mevent)
        State = (State And Not System.Windows.Forms.ButtonState.Pushed)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal kevent As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(kevent)
        ' Any key, not only Space or Enter, sets Pushed, and the next key-up clears it.
        State = (State Or System.Windows.Forms.ButtonState.Pushed)
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal kevent As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyUp(kevent)
        State = (State And Not System.Windows.Forms.ButtonState.Pushed)
    End Sub

End Class
