Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

''' <summary>
''' Proposes a new file name by the method that DateinamenAssiConfig.TypeValue names, looking at
''' the names that the documents table already holds.
''' </summary>
Public Class GenerateFileName
    Private _DLM As DLM

    Public DateinamenAssiConfig As Configuration.DateinamenAssiConfigClass
    Public Erweiterung As String = ""
    Public DoksRow As Dictionary(Of DLM.FieldIDs, String)
    ''' <summary>The distinct prefixes and postfixes of the names found by the last running number.</summary>
    Public PrefixList As New List(Of String)
    Public PostfixList As New List(Of String)

    Public Sub New(ByVal Config As Configuration.ConfigClass, ByVal DLM As DLM)
        _DLM = DLM
    End Sub

    ''' <summary>
    ''' Worked out anew at each read. Empty when the range of running numbers is used up.
    ''' </summary>
    Public ReadOnly Property Filename() As String
        Get
            With DateinamenAssiConfig
                Select Case .TypeValue
                    Case 0
                        Return Numbered(Affix(.LastPrefix, .PrefixLength), Affix(.LastPostfix, .PostfixLength), .LfdNrFormat, .FromValue, .ToValue)
                    Case 1
                        Return Numbered(Now.ToString("yyyyMMdd") & "_", "", "000", 1, 999)
                    Case 2
                        Return Now.ToString("yyyyMMdd_HHmmss") & Erweiterung
                    Case 3
                        Return ByProperties()
                End Select
            End With
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' The given prefix or postfix; where it is empty, Length "_" or, for -1, "%" stand for it.
    ''' </summary>
    Private Shared Function Affix(ByVal Text As String, ByVal Length As Integer) As String
        If Not String.IsNullOrEmpty(Text) Then Return Text
        If Length = -1 Then Return "%"
        Return New String("_"c, Math.Max(Length, 0))
    End Function

    ''' <summary>
    ''' The visible columns in order. The Custom column is the running number among the names with
    ''' the same other parts or, ungrouped, among all names whatever their other parts.
    ''' </summary>
    Private Function ByProperties() As String
        Dim prefix As String = ""
        Dim postfix As String = ""
        Dim anyPrefix As String = ""
        Dim anyPostfix As String = ""
        Dim hasNumber As Boolean = False
        For Each column As Configuration.DNColumnConfig In DateinamenAssiConfig.TheColumns
            If Not column.Visible Then Continue For
            If column.DBFieldID = DLM.FieldIDs.Custom Then
                hasNumber = True
                prefix &= column.TextBefore
                anyPrefix &= column.TextBefore
                postfix = column.TextAfter
                anyPostfix = column.TextAfter
            Else
                Dim value As String = ""
                If DoksRow IsNot Nothing AndAlso DoksRow.ContainsKey(column.DBFieldID) Then value = DoksRow(column.DBFieldID)
                If hasNumber Then
                    postfix &= column.TextBefore & value & column.TextAfter
                    anyPostfix &= column.TextBefore & "%" & column.TextAfter
                Else
                    prefix &= column.TextBefore & value & column.TextAfter
                    anyPrefix &= column.TextBefore & "%" & column.TextAfter
                End If
            End If
        Next
        If Not hasNumber Then Return prefix & Erweiterung
        With DateinamenAssiConfig
            If .LfdNrUngrouped Then Return Numbered(prefix, postfix, .LfdNrFormat, .FromValue, .ToValue, anyPrefix, anyPostfix)
            Return Numbered(prefix, postfix, .LfdNrFormat, .FromValue, .ToValue)
        End With
    End Function

    ''' <summary>
    ''' Prefix, the next running number and postfix. The number is one above the highest within
    ''' FromValue..ToValue among the names that fit SearchPrefix, the number and SearchPostfix, where
    ''' "_" stands for any one character and "%" for any run of them.
    ''' </summary>
    Private Function Numbered(ByVal Prefix As String, ByVal Postfix As String, ByVal NumberFormat As String, ByVal FromValue As Long, ByVal ToValue As Long,
                              Optional ByVal SearchPrefix As String = Nothing, Optional ByVal SearchPostfix As String = Nothing) As String
        SearchPrefix = If(SearchPrefix, Prefix)
        SearchPostfix = If(SearchPostfix, Postfix)
        Dim digits As Integer = NumberFormat.Length
        Dim pattern As New Regex("^(" & Wildcards(SearchPrefix) & ")(\d{" & digits & "})(" & Wildcards(SearchPostfix) & ")" &
                                 Regex.Escape(Erweiterung) & "$", RegexOptions.IgnoreCase)
        Dim stm As String = "SELECT " & DLM.DFN(DLM.FieldIDs.Filename) & " FROM " & DLM.Tables(0).Name &
                            " WHERE " & DLM.DFN(DLM.FieldIDs.Filename) & " LIKE @pattern"
        Dim parameters As SqlParameter() = {New SqlParameter("@pattern", SearchPrefix & New String("_"c, digits) & SearchPostfix & Erweiterung)}
        Dim highest As Long = FromValue - 1
        PrefixList.Clear()
        PostfixList.Clear()
        Dim reader As SqlDataReader = CType(_DLM.SQLExecute(stm, 3, "DLM", parameters), SqlDataReader)
        While reader.Read()
            Dim found As Match = pattern.Match(CStr(reader(0)))
            If Not found.Success Then Continue While
            Dim number As Long = CLng(found.Groups(2).Value)
            If number >= FromValue AndAlso number <= ToValue AndAlso number > highest Then highest = number
            If Not PrefixList.Contains(found.Groups(1).Value) Then PrefixList.Add(found.Groups(1).Value)
            If Not PostfixList.Contains(found.Groups(3).Value) Then PostfixList.Add(found.Groups(3).Value)
        End While
        reader.Close()
        _DLM.SQLExecute("", 6, "DLM", Nothing)
        If highest >= ToValue Then Return ""
        Return Prefix & (highest + 1).ToString(NumberFormat) & Postfix & Erweiterung
    End Function

    Private Shared Function Wildcards(ByVal Text As String) As String
        Return Regex.Escape(Text).Replace("_", ".").Replace("%", ".*")
    End Function
End Class
