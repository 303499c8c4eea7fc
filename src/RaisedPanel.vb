' Panel that paints its own border: when the shadowing BorderStyle is Fixed3D it clears the
' background and draws a three-dimensional frame in the chosen Border3DStyle. FixedSingle is
' handed to the base panel, and any other value leaves the base border off. Both property setters
' invalidate the panel, so the next paint uses the new settings.
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Eine Panel mit zwei Randstilen : Fixed3D (mit zwei Farben) und FixedSingle (einer Farbe)
''' </summary>
Public Class RaisedPanel
    Inherits Panel

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

    Private sBorder3DStyle As Border3DStyle
    Private sBorderStyle As Windows.Forms.BorderStyle
    Public Sub New()
        InitializeComponent()
        ' The base frame stays off unless FixedSingle is chosen, so the painted 3D frame is not
        ' drawn on top of a system border.
        MyBase.BorderStyle = BorderStyle.None
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        sBorder3DStyle = Border3DStyle.RaisedOuter
    End Sub

    ''' <summary>Bestimmt, ob Panel im Inneren aussieht. Standard:Raised</summary>
    Public Property Border3DStyle() As System.Windows.Forms.Border3DStyle
        Get
            Return sBorder3DStyle
        End Get
        Set(ByVal Value As Border3DStyle)
            sBorder3DStyle = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>Standardmäßiger Border.Eigentlich überflüssig, da Border now 0.</summary>
    Public Overloads Property BorderStyle() As Windows.Forms.BorderStyle
        Get
            Return sBorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            sBorderStyle = Value
            ' Fixed3D is kept only in sBorderStyle while the base gets None, so OnPaint draws that
            ' frame itself.
            If Value = Windows.Forms.BorderStyle.FixedSingle Then
                MyBase.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
            Else
                MyBase.BorderStyle = Windows.Forms.BorderStyle.None
            End If
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' sBorderStyle starts as None, so no 3D frame appears until BorderStyle is set to Fixed3D.
        ' In that branch the base OnPaint, and with it the Paint event, is skipped.
        If BorderStyle = Windows.Forms.BorderStyle.Fixed3D Then
            e.Graphics.Clear(BackColor)
            ControlPaint.DrawBorder3D(e.Graphics, New Rectangle(0, 0, Width, Height), Border3DStyle)
        Else
            MyBase.OnPaint(e)
        End If
    End Sub

End Class
