' Label that shows a numeric status, either as plain text or as a translated description, together
' with a matching ImageIndex and a left padding of spaces. Each setter that changes the config,
' the description mode or the padding assigns Status to itself. That reruns the Status setter and
' rebuilds Text and ImageIndex from the current settings.
Imports System.Windows.Forms

Public Class StatusLabel
    Inherits Label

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
        SuspendLayout()
        ResumeLayout(False)
    End Sub

    Private trans As Configuration.TranslationClass
    Private CurrentConfig As Configuration.ConfigClass

    Public Sub New()
        InitializeComponent()
        ImageAlign = Drawing.ContentAlignment.MiddleLeft
        TextAlign = Drawing.ContentAlignment.MiddleLeft
        ' Field initializers have already run, so this renders status 0 as plain "Status 0" with
        ' seven leading spaces, because no config is set yet.
        Status = Status
    End Sub

    Public Shadows Property Config() As Configuration.ConfigClass
        Get
            Return CurrentConfig
        End Get
        Set(ByVal Value As Configuration.ConfigClass)
            CurrentConfig = Value
            ' Clearing the config keeps the previous translator, but the Status setter then falls
            ' back to the plain numeric text.
            If Not CurrentConfig Is Nothing Then
                trans = CurrentConfig.trans
            End If
            Status = Status
        End Set
    End Property

    Private sStatus As Integer = 0
    Public Shadows Property Status() As Integer
        Get
            Return sStatus
        End Get
        Set(ByVal Value As Integer)
            sStatus = Value

            Dim s As String
            Dim Number As Integer = Value

            If Not UseDescription OrElse CurrentConfig Is Nothing Then
                s = "Status " & Value
            Else
                Select Case Value
                    Case 0
                        s = trans.late(555, "Verfügbar")
                    Case 1
                        s = trans.late(556, "In Arbeit")
                    Case 2
                        s = trans.late(557, "Wird geprüft")
                    Case 3
                        s = trans.late(558, "Freigegeben")
                    Case 4
                        s = trans.late(559, "Festgeschrieben")
                    Case 5
                        s = trans.late(560, "Ungültig")
                    Case Else
                        s = trans.late(561, "Unbekannter Status")
                        ' Only unknown values in description mode switch the image to index 7.
                        ' Plain mode uses the raw value as the image index even outside 0 to 5.
                        Number = 7
                End Select
                ' For example, status 2 gives the translated "Wird geprüft (2)" with image 2, and
                ' status 9 gives the unknown-status text with " (9)" and image 7.
                s &= " (" & Value & ")"
            End If
            ImageIndex = Number
            Dim RealText As String = ""
            ' Adds TextDistance spaces in front of the text. A value of zero or below skips the
            ' loop and adds no padding.
            For i As Integer = 0 To TextDistance - 1
                RealText &= " "
            Next
            Text = RealText & s
        End Set
    End Property

    Protected sUseDescription As Boolean = True
    ''' <summary>
    ''' Zeigt statt nur Zahl auch die Bedeutung
    ''' </summary>
    ''' <remarks>(Standard: True)</remarks>
    Public Property UseDescription() As Boolean
        Get
            Return sUseDescription
        End Get
        Set(ByVal Value As Boolean)
            sUseDescription = Value
            Status = Status
        End Set
    End Property


    Private sTextDistance As Integer = 7
    ''' <summary>
    ''' Distanz zwischen Text und Rand. (Standard: 7)
    ''' </summary>
    ''' <remarks>(Standard: 7)</remarks>
    Public Property TextDistance() As Integer
        Get
            Return sTextDistance
        End Get
        Set(ByVal Value As Integer)
            sTextDistance = Value
            Status = Status
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)

    End Sub

End Class
