''' <summary>
''' Maps values to one of two stored strings during composite formatting: GetFormat returns this
''' instance for ICustomFormatter requests, and Format converts the argument with CBool. A format
''' string containing "/" overwrites both stored strings, so later calls on the same instance keep
''' them.
''' </summary>
Public Class BoolFormatProvider
    Implements IFormatProvider, ICustomFormatter
    Private TrueString As String = "Wahr"
    Private FalseString As String = "Falsch"
    Sub New(ByVal TrueString As String, ByVal FalseString As String)
        Me.TrueString = TrueString
        Me.FalseString = FalseString
    End Sub

    Public Function Format(ByVal formatString As String, ByVal arg As Object, ByVal formatProvider As System.IFormatProvider) As String Implements System.ICustomFormatter.Format
        Dim tempbool As Boolean
        ' Missing values, whether DBNull or Nothing, print as the false string.
        If arg Is DBNull.Value Or arg Is Nothing Then
            tempbool = False
        Else
            Try
                tempbool = CBool(arg)
            Catch ex As InvalidCastException
                ' Not a boolean, such as a date or text: formatted the default way.
                If TypeOf arg Is IFormattable Then Return CType(arg, IFormattable).ToString(formatString, Globalization.CultureInfo.CurrentCulture)
                Return arg.ToString()
            End Try
        End If

        If Not formatString Is Nothing Then
            ' For "Ja/Nein", true prints "Ja" and false "Nein"; text after a second slash is
            ' ignored. Since "/" is present, Split always yields an element 1.
            If formatString.IndexOf("/") >= 0 Then
                With formatString.Split("/"c)
                    Me.TrueString = .GetValue(0)
                    Me.FalseString = .GetValue(1)
                End With

            End If

        End If

        If tempbool Then
            Return Me.TrueString
        Else
            Return Me.FalseString
        End If
    End Function

    Public Function GetFormat(ByVal formatType As System.Type) As System.Object Implements System.IFormatProvider.GetFormat
        If formatType Is GetType(ICustomFormatter) Then
            Return Me
        Else
            Return Nothing
        End If
    End Function

End Class
