' Queries the open-documents table, DLM.Tables(6), through DLM.SQLExecute to report which user has
' a file open, on which machine and since when. Lookup returns each matching row as an Info, and
' LookupFile reduces that list to the first hit or an Unknown placeholder. InfoLookup fills a
' single Info, first as Opened, and otherwise classifies a row as draft or assembly use by its
' file extension. Every query is followed by an SQLExecute call with mode 6, both on success and
' in the error handler, and errors go only to debug output.
Option Explicit On
Option Strict On
Imports System.Data.SqlClient
Imports System.IO

Public Module OpenDoks
    Public Structure Info
        Public Filename As String
        Public Status As Status
        Public Timestamp As DateTime
        Public Username As String
        Public Machine As String
    End Structure

    ''' <summary>
    ''' Unknown is what the lookups return when no row matched or a query failed.
    ''' </summary>
    Public Enum Status
        Opened = 0
        UsedInDraft = 1
        UsedInAssembly = 2
        Unknown = 3
    End Enum

    ''' <summary>
    ''' Fragt alle geöffneten Dokumente vom Datenbankserver ab.
    ''' </summary>
    ''' <returns>Eine Liste vom Typ Info oder eine leere Liste, wenn keine Dokumente geöffnet sind</returns>
    Public Function Lookup(ByVal _dlm As DLM, Optional ByVal Filename As String = Nothing) As List(Of OpenDoks.Info)
        Dim liste As New List(Of OpenDoks.Info)()
        Dim stm As String
        Dim reader As SqlDataReader
        Dim FileNameFilter As String
        Dim OpenDok As OpenDoks.Info
        Try
            If Not Filename Is Nothing Then
                ' Single quotes are doubled so the name stays inside the SQL literal, so a'b.par
                ' becomes 'a''b.par'. Without a name, every row of the table is returned.
                FileNameFilter = " WHERE filename = '" & Filename.Replace("'", "''") & "'"
            Else
                FileNameFilter = ""
            End If
            ' Yields SELECT DISTINCT Rechner, Anwender, EintragDB, filename FROM the table,
            ' followed by the optional filter.
            stm = String.Format("SELECT DISTINCT {0}, {1}, {2}, {3} FROM " & DLM.Tables(6).Name, _
                                    "Rechner", "Anwender", "EintragDB", "filename") & FileNameFilter
            reader = CType(_dlm.SQLExecute(stm, 3, "DLM_SE", Nothing), SqlDataReader)
            While reader.Read()
                ' Resets the structure so no field carries over from the previous row, and because
                ' Info is a value type, Add stores a copy.
                OpenDok = Nothing
                OpenDok.Filename = CType(reader("filename"), String)
                OpenDok.Status = Status.Opened
                OpenDok.Timestamp = DLM.getDate(reader("EintragDB"), DateTime.MinValue)
                OpenDok.Username = CType(reader("Anwender"), String)
                OpenDok.Machine = CType(reader("Rechner"), String)
                liste.Add(OpenDok)
            End While
            reader.Close()
            _dlm.SQLExecute("", 6, "DLM_SE", Nothing)
        Catch ex As Exception
            Debug.WriteLine(Now & ": Fehler beim Lesen der " & DLM.Tables(6).Name & " Tabelle. Meldung: " & ex.Message)
            ' Closing the connection also closes a reader that the error left open.
            _dlm.SQLExecute("", 6, "DLM_SE", Nothing)
        End Try
        Return liste
    End Function

    Function LookupFile(ByVal _dlm As DLM, ByVal Filename As String) As OpenDoks.Info
        ' Returns on the first element, and an empty list falls through to an Info with only
        ' Filename set and Status Unknown.
        For Each odinfo As Info In Lookup(_dlm, Filename)
            Return odinfo
        Next
        Return New OpenDoks.Info With {.Filename = Filename, .Status = OpenDoks.Status.Unknown}
    End Function

    Function InfoLookup(ByVal _dlm As DLM, ByVal Filename As String) As OpenDoks.Info
        Dim stm As String
        Dim reader As SqlDataReader
        Dim extension As String
        Dim OpenDok As New OpenDoks.Info
        With OpenDok
            .Filename = Filename
            .Status = OpenDoks.Status.Unknown
        End With
        Try
            'First we check if the file is opened
            stm = String.Format("SELECT DISTINCT {0}, {1}, {2} FROM " & DLM.Tables(6).Name & " WHERE {3} = '" & Filename.Replace("'", "''") & "'", _
                                    "Rechner", "Anwender", "EintragDB", "filename")
            reader = CType(_dlm.SQLExecute(stm, 4, "DLM_SE", Nothing), SqlDataReader)
            If reader.Read() Then
                OpenDok.Status = Status.Opened
                OpenDok.Timestamp = DLM.getDate(reader("EintragDB"), DateTime.MinValue)
                OpenDok.Username = CType(reader("Anwender"), String)
                OpenDok.Machine = CType(reader("Rechner"), String)
            End If
            reader.Close()
            _dlm.SQLExecute("", 6, "DLM_SE", Nothing)
            ' Reached only when the first query found no row. The first row read decides the
            ' status: a name ending in .dft, in any case, means draft use, and anything else means
            ' assembly use. That row's filename replaces the requested one.
            If OpenDok.Status = Status.Unknown Then
                'Second check= If the filename is part of an assembly or draft document
                stm = String.Format("SELECT DISTINCT {3}, {0}, {1}, {2} FROM " & DLM.Tables(6).Name & " WHERE {3} = '" & Filename.Replace("'", "''") & "'", _
                                        "Rechner", "Anwender", "EintragDB", "filename")
                reader = CType(_dlm.SQLExecute(stm, 3, "DLM_SE", Nothing), SqlDataReader)
                While reader.Read()
                    extension = IO.Path.GetExtension(CType(reader(DLM.DFN(DLM.FieldIDs.Filename)), String))
                    If extension.ToLower() = ".dft" Then
                        OpenDok.Status = Status.UsedInDraft
                    Else
                        OpenDok.Status = Status.UsedInAssembly
                    End If
                    OpenDok.Filename = CType(reader(DLM.DFN(DLM.FieldIDs.Filename)), String)
                    ' Unlike the first query, this casts directly, so a DBNull timestamp throws
                    ' and the handler below reports Unknown.
                    OpenDok.Timestamp = CType(reader("EintragDB"), Date)
                    OpenDok.Username = CType(reader("Anwender"), String)
                    OpenDok.Machine = CType(reader("Rechner"), String)
                    reader.Close()
                    Exit While
                End While
                reader.Close()
                _dlm.SQLExecute("", 6, "DLM_SE", Nothing)
            End If
        Catch ex As Exception
            Debug.WriteLine(Now & ": Fehler beim Lesen der " & DLM.Tables(6).Name & " Tabelle. Meldung: " & ex.Message)
            _dlm.SQLExecute("", 6, "DLM_SE", Nothing)
            ' Forces Unknown even if an earlier query already set Opened, while fields filled
            ' before the failure keep their values.
            OpenDok.Status = OpenDoks.Status.Unknown
        End Try
        Return OpenDok
    End Function
End Module
