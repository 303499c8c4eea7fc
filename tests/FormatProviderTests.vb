''' <summary>
''' Exercises two custom format providers through String.Format: a Boolean provider whose yes/no
''' texts can be replaced by a format string, and a string provider that cuts substrings and changes
''' case.
''' </summary>
Public Class FormatProviderTests
    <Fact>
    Sub BoolFormatKeepsYesNoTextsForLaterCallsAndTakesDBNullAsFalse()
        Dim provider As New BoolFormatProvider("Wahr", "Falsch")
        Assert.Equal("Wahr Falsch", String.Format(provider, "{0} {1}", True, False))
        ' The "ja/nein" format replaces the texts given to the constructor, and the following line
        ' expects them to stay in force for later calls; DBNull formats as the "no" text.
        ' Non-Boolean values pass through unchanged, and a date still honours its own "d" format.
        Assert.Equal("ja nein nein", String.Format(provider, "{0:ja/nein} {1} {2}", True, False, DBNull.Value))
        Assert.Equal("ja", String.Format(provider, "{0}", True))
        Assert.Equal("ja Welle " & #3/1/2026#.ToString("d"), String.Format(provider, "{0} {1} {2:d}", True, "Welle", #3/1/2026#))
    End Sub

    ''' <summary>
    ''' "2,3" takes three characters from zero-based index 2, so "abcdefgh" gives "cde". A leading
    ''' non-numeric part is skipped, a start past the end gives "", and a start that is not a number
    ''' leaves the text whole.
    ''' </summary>
    <Theory>
    <InlineData("{0:2,3}", "abcdefgh", "cde")>
    <InlineData("{0:x,2,3}", "abcdefgh", "cde")>
    <InlineData("{0:4,5}", "abcdef", "ef")>
    <InlineData("{0:10,2}", "abc", "")>
    <InlineData("{0:a,2}", "abc", "abc")>
    <InlineData("{0:L}", "aBc", "abc")>
    <InlineData("{0:lu}", "aBc", "ABC")>
    <InlineData("{0:1,2}", Nothing, "")>
    Sub StringFormatCutsAndCases(ByVal Format As String, ByVal Value As String, ByVal Expected As String)
        ' A Nothing value is passed as DBNull, which is expected to format as an empty string.
        Assert.Equal(Expected, String.Format(New StringFormatProvider(), Format, If(CObj(Value), DBNull.Value)))
    End Sub
End Class
