''' <summary>
''' Formats a value as a string for composite formatting, returning itself from GetFormat when asked
''' for ICustomFormatter. Format turns null or DBNull into an empty string and otherwise converts
''' the argument to a string. A comma in the format spec cuts out a substring given by a start and a
''' length. A "u" or "l" anywhere in the spec then changes the case.
''' </summary>
Public Class StringFormatProvider
    Implements IFormatProvider, ICustomFormatter

    Public Function Format(ByVal formatString As String, ByVal arg As Object, ByVal formatProvider As IFormatProvider) As String Implements ICustomFormatter.Format
        Dim result As String
        Dim sizeInfo As Integer
        Dim loc As Integer = 0

        If arg Is DBNull.Value Or arg Is Nothing Then
            result = ""
        Else
            result = CType(arg, String)
        End If

        If Not formatString Is Nothing Then
            formatString = formatString.Trim.ToLower


            If formatString.IndexOf(",") >= 0 Then
                Dim formatArray As String() = formatString.Split(","c)
                Dim formatIdentLoc As Integer = 0

                sizeInfo = result.Length

                ' With three comma parts, the first is skipped, so "x,1,2" reads start 1 and
                ' length 2.
                If formatArray.Length = 3 Then
                    formatIdentLoc = 1
                End If

                ' If either part fails to parse or Substring throws, result keeps its earlier
                ' value.
                Try

                    loc = Integer.Parse(formatArray(formatIdentLoc))
                    sizeInfo = Integer.Parse(formatArray(formatIdentLoc + 1))
                    ' For "Hello" with "7,2", loc becomes 4 and length 0, which gives "". With
                    ' "1,10", the length is cut to 4, which gives "ello".
                    If loc >= result.Length Then
                        loc = result.Length - 1
                        sizeInfo = 0
                    End If
                    If loc + sizeInfo > result.Length Then
                        sizeInfo = result.Length - loc
                    End If
                    result = result.Substring(loc, sizeInfo)
                Catch ex As Exception

                End Try
            End If
            ' "u" is checked first, so a spec that holds both letters gives upper case.
            If formatString.IndexOf("u") >= 0 Then
                result = result.ToUpper
            ElseIf formatString.IndexOf("l") >= 0 Then
                result = result.ToLower
            End If
        End If
        Return result
    End Function

    Public Function GetFormat(ByVal formatType As System.Type) As Object Implements IFormatProvider.GetFormat
        If formatType Is GetType(ICustomFormatter) Then
            Return Me
        Else
            Return Nothing
        End If
    End Function

End Class
