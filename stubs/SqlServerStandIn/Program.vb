' A stand-in for SQL Server, which can't be had on this machine. It speaks as much of the TDS
' protocol as Mono's System.Data.SqlClient needs (pre-login without encryption, login, SQL batch,
' sp_executesql with parameters) and runs each statement on a SQLite database through
' Mono.Data.Sqlite. It listens on the loopback address only.
' Usage: mono SqlServerStandIn.exe PORT DATABASE-FILE
' A database file that does not exist yet is created from seed.sql beside the program.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Mono.Data.Sqlite

Module Program
    Private DatabaseFile As String
    Private ReadOnly DatabaseLock As New Object

    Sub Main(ByVal args As String())
        DatabaseFile = args(1)
        If Not File.Exists(DatabaseFile) Then
            Dim seed As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.sql")
            Using db As SqliteConnection = Open(), cmd As New SqliteCommand(File.ReadAllText(seed), db)
                cmd.ExecuteNonQuery()
            End Using
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on port " & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(client))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    Private Function Open() As SqliteConnection
        Dim db As New SqliteConnection("Data Source=" & DatabaseFile & ";Version=3")
        db.Open()
        Return db
    End Function

    ''' <summary>
    ''' Answers the messages of one client connection until it closes.
    ''' </summary>
    Private Sub Serve(ByVal client As TcpClient)
        Dim packetSize As Integer = 4096
        Try
            Using client
                Dim stream As NetworkStream = client.GetStream()
                Do
                    Dim type As Byte
                    Dim message As Byte() = ReadMessage(stream, type)
                    If message Is Nothing Then Exit Do
                    Select Case type
                        Case &H12
                            Send(stream, PreloginResponse(), packetSize)
                        Case &H10
                            Dim requested As Integer = BitConverter.ToInt32(message, 8)
                            If requested >= 512 Then packetSize = requested
                            ' Only the database name is taken from the login. User name and
                            ' password are never checked, so every login succeeds, unlike SQL
                            ' Server, which rejects wrong credentials.
                            Send(stream, LoginResponse(UnicodeField(message, 68), packetSize), packetSize)
                        Case &H1
                            Dim start As Integer = BitConverter.ToInt32(message, 0)
                            Dim sql As String = Encoding.Unicode.GetString(message, start, message.Length - start)
                            Send(stream, Execute(sql, New List(Of SqliteParameter), &HFD), packetSize)
                        Case &H3
                            Dim parameters As New List(Of SqliteParameter)
                            Dim sql As String = ReadRpc(message, parameters)
                            Send(stream, Execute(sql, parameters, &HFE), packetSize)
                        Case &H6
                            Send(stream, Done(&HFD, &H20, 0), packetSize)
                    End Select
                Loop
            End Using
        Catch ex As IOException
            ' The client went away.
        End Try
    End Sub

    ''' <summary>
    ''' Reads the packets of one message and returns their joined data, Nothing at the end of the
    ''' stream.
    ''' </summary>
    Private Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim message As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFully(stream, header) Then Return Nothing
            type = header(0)
            Dim data(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFully(stream, data) Then Return Nothing
            message.Write(data, 0, data.Length)
            If (header(1) And 1) = 1 Then Return message.ToArray()
        Loop
    End Function

    Private Function ReadFully(ByVal stream As Stream, ByVal buffer As Byte()) As Boolean
        Dim offset As Integer = 0
        While offset < buffer.Length
            Dim count As Integer = stream.Read(buffer, offset, buffer.Length - offset)
            If count = 0 Then Return False
            offset += count
        End While
        Return True
    End Function

    ''' <summary>
    ''' Sends a reply as packets of type 4 (tabular result) of at most packetSize bytes.
    ''' </summary>
    Private Sub Send(ByVal stream As Stream, ByVal payload As Byte(), ByVal packetSize As Integer)
        Dim offset As Integer = 0
        Dim packetId As Byte = 1
        Do
            Dim count As Integer = Math.Min(packetSize - 8, payload.Length - offset)
            Dim last As Boolean = offset + count = payload.Length
            Dim length As Integer = count + 8
            Dim header As Byte() = {4, CByte(If(last, 1, 0)), CByte(length >> 8), CByte(length And &HFF), 0, 0, packetId, 0}
            stream.Write(header, 0, 8)
            stream.Write(payload, offset, count)
            offset += count
            packetId = CByte((packetId + 1) And &HFF)
            If last Then Exit Do
        Loop
    End Sub

    Private Function UnicodeField(ByVal message As Byte(), ByVal position As Integer) As String
        Dim offset As Integer = BitConverter.ToUInt16(message, position)
        Dim chars As Integer = BitConverter.ToUInt16(message, position + 2)
        Return Encoding.Unicode.GetString(message, offset, chars * 2)
    End Function

    ''' <summary>
    ''' Version, encryption "not supported", instance, thread id and MARS off.
    ''' </summary>
    Private Function PreloginResponse() As Byte()
        Dim data As Byte()() = {New Byte() {15, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim out As New MemoryStream
        Dim offset As Integer = data.Length * 5 + 1
        For token As Integer = 0 To data.Length - 1
            out.Write(New Byte() {CByte(token), CByte(offset >> 8), CByte(offset And &HFF), 0, CByte(data(token).Length)}, 0, 5)
            offset += data(token).Length
        Next
        out.WriteByte(&HFF)
        For Each part As Byte() In data
            out.Write(part, 0, part.Length)
        Next
        Return out.ToArray()
    End Function

    Private Function LoginResponse(ByVal database As String, ByVal packetSize As Integer) As Byte()
        Dim out As New MemoryStream
        Dim w As New BinaryWriter(out)
        EnvChange(w, 1, BVarChar(database), BVarChar("master"))
        EnvChange(w, 7, New Byte() {5, 9, 4, 208, 0, 52}, New Byte() {0})
        EnvChange(w, 4, BVarChar(CStr(packetSize)), BVarChar("4096"))
        Dim name As Byte() = BVarChar("SqlServerStandIn")
        w.Write(CByte(&HAD))
        w.Write(CUShort(1 + 4 + name.Length + 4))
        w.Write(New Byte() {1, &H74, 0, 0, 4})
        w.Write(name)
        w.Write(New Byte() {15, 0, 7, 208})
        w.Write(Done(&HFD, 0, 0))
        Return out.ToArray()
    End Function

    Private Sub EnvChange(ByVal w As BinaryWriter, ByVal type As Byte, ByVal newValue As Byte(), ByVal oldValue As Byte())
        w.Write(CByte(&HE3))
        w.Write(CUShort(1 + newValue.Length + oldValue.Length))
        w.Write(type)
        w.Write(newValue)
        w.Write(oldValue)
    End Sub

    ''' <summary>
    ''' A string with its length in characters as one byte.
    ''' </summary>
    Private Function BVarChar(ByVal text As String) As Byte()
        Dim bytes As Byte() = Encoding.Unicode.GetBytes(text)
        Dim result(bytes.Length) As Byte
        result(0) = CByte(text.Length)
        bytes.CopyTo(result, 1)
        Return result
    End Function

    Private Function Done(ByVal token As Byte, ByVal status As Integer, ByVal rows As Long) As Byte()
        Dim out As New MemoryStream
        Dim w As New BinaryWriter(out)
        w.Write(token)
        w.Write(CUShort(status))
        w.Write(CUShort(0))
        w.Write(rows)
        Return out.ToArray()
    End Function

    ''' <summary>
    ''' Reads an sp_executesql call: the statement, the declaration of the parameters, which is
    ''' not needed, and the parameters themselves.
    ''' </summary>
    Private Function ReadRpc(ByVal message As Byte(), ByVal parameters As List(Of SqliteParameter)) As String
        Dim r As New BinaryReader(New MemoryStream(message))
        r.BaseStream.Position = r.ReadInt32()
        ' The procedure name or id is skipped, so any RPC request is run as an sp_executesql call
        ' with its first parameter as the statement. SQL Server instead runs the procedure that
        ' the request names.
        Dim nameLength As UShort = r.ReadUInt16()
        If nameLength = &HFFFF Then
            r.ReadUInt16()
        Else
            r.ReadBytes(nameLength * 2)
        End If
        r.ReadUInt16()
        Dim sql As String = Nothing
        Dim index As Integer = 0
        While r.BaseStream.Position < r.BaseStream.Length
            Dim name As String = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            ' The status byte of each parameter is skipped, so parameters marked for output never
            ' get a value sent back, unlike SQL Server, which returns them.
            r.ReadByte()
            Dim value As Object = ReadValue(r)
            If index = 0 Then
                sql = CStr(value)
            ElseIf index > 1 Then
                parameters.Add(New SqliteParameter(name, value))
            End If
            index += 1
        End While
        Return sql
    End Function

    ''' <summary>
    ''' A parameter's type and value: strings, integers, bits, floats and datetimes.
    ''' </summary>
    Private Function ReadValue(ByVal r As BinaryReader) As Object
        Dim type As Byte = r.ReadByte()
        Select Case type
            Case &HE7, &HEF, &HA7, &HAF
                Dim maxLength As UShort = r.ReadUInt16()
                r.ReadBytes(5)
                Dim bytes As Byte()
                If maxLength = &HFFFF Then
                    If r.ReadUInt64() = &HFFFFFFFFFFFFFFFFUL Then Return DBNull.Value
                    Dim chunks As New MemoryStream
                    Do
                        Dim chunk As Integer = r.ReadInt32()
                        If chunk = 0 Then Exit Do
                        chunks.Write(r.ReadBytes(chunk), 0, chunk)
                    Loop
                    bytes = chunks.ToArray()
                Else
                    Dim length As UShort = r.ReadUInt16()
                    If length = &HFFFF Then Return DBNull.Value
                    bytes = r.ReadBytes(length)
                End If
                If type = &HE7 OrElse type = &HEF Then Return Encoding.Unicode.GetString(bytes)
                Return Encoding.Default.GetString(bytes)
            Case &H26, &H68, &H6D, &H6F
                r.ReadByte()
                Dim length As Byte = r.ReadByte()
                If length = 0 Then Return DBNull.Value
                Dim bytes As Byte() = r.ReadBytes(length)
                Select Case type
                    Case &H68
                        Return bytes(0) <> 0
                    Case &H6D
                        If length = 4 Then Return CDbl(BitConverter.ToSingle(bytes, 0))
                        Return BitConverter.ToDouble(bytes, 0)
                    Case &H6F
                        Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(bytes, 0)).AddMilliseconds(BitConverter.ToUInt32(bytes, 4) * 10 / 3)
                End Select
                Dim number As Long = 0
                For i As Integer = length - 1 To 0 Step -1
                    number = (number << 8) Or bytes(i)
                Next
                If length < 8 AndAlso (bytes(length - 1) And &H80) <> 0 Then number -= 1L << (length * 8)
                Return number
        End Select
        Throw New NotSupportedException("Parameter type " & type)
    End Function

    ''' <summary>
    ''' Runs one statement and returns its rows as COLMETADATA and ROW tokens, followed by the
    ''' final token (DONE for a batch, DONEPROC for a procedure call), or an ERROR token.
    ''' </summary>
    Private Function Execute(ByVal sql As String, ByVal parameters As List(Of SqliteParameter), ByVal doneToken As Byte) As Byte()
        Dim out As New MemoryStream
        Dim w As New BinaryWriter(out)
        Try
            Dim names As New List(Of String)
            Dim rows As New List(Of Object())
            Dim affected As Integer
            SyncLock DatabaseLock
                ' Each statement opens its own SQLite connection, and all clients share one lock.
                ' Temporary tables, transactions and session settings therefore do not last from
                ' one request to the next as they would on a SQL Server connection, and statements
                ' from all clients run one at a time.
                Using db As SqliteConnection = Open(), cmd As New SqliteCommand(sql, db)
                    cmd.Parameters.AddRange(parameters.ToArray())
                    Using reader As SqliteDataReader = cmd.ExecuteReader()
                        For i As Integer = 0 To reader.FieldCount - 1
                            names.Add(reader.GetName(i))
                        Next
                        While reader.Read()
                            Dim row(reader.FieldCount - 1) As Object
                            reader.GetValues(row)
                            rows.Add(row)
                        End While
                        affected = reader.RecordsAffected
                    End Using
                End Using
            End SyncLock
            If names.Count > 0 Then
                WriteRows(w, names, rows)
                affected = rows.Count
            End If
            w.Write(Done(doneToken, &H10, Math.Max(affected, 0)))
        Catch ex As Exception When TypeOf ex Is SqliteException OrElse TypeOf ex Is ArgumentException
            out.SetLength(0)
            Dim text As Byte() = Encoding.Unicode.GetBytes(ex.Message)
            Dim server As Byte() = BVarChar("localhost")
            w.Write(CByte(&HAA))
            w.Write(CUShort(4 + 1 + 1 + 2 + text.Length + server.Length + 1 + 4))
            ' Every failure is reported with the same fixed error number, state, severity and
            ' line, whatever went wrong, and the text is SQLite's message. SQL Server sends the
            ' number and details of the actual error.
            w.Write(50000)
            w.Write(CByte(1))
            w.Write(CByte(16))
            w.Write(CUShort(ex.Message.Length))
            w.Write(text)
            w.Write(server)
            w.Write(CByte(0))
            w.Write(1)
            w.Write(Done(doneToken, &H2, 0))
        End Try
        Return out.ToArray()
    End Function

    ''' <summary>
    ''' Each column takes its type from its first value that is not NULL: bigint, float, bit,
    ''' datetime, else nvarchar.
    ''' </summary>
    Private Sub WriteRows(ByVal w As BinaryWriter, ByVal names As List(Of String), ByVal rows As List(Of Object()))
        Dim types(names.Count - 1) As Byte
        w.Write(CByte(&H81))
        w.Write(CUShort(names.Count))
        For i As Integer = 0 To names.Count - 1
            Dim column As Integer = i
            ' Types come from the values rather than the declared columns, and a column with no
            ' rows or only NULLs is sent as nvarchar. A client may therefore see other types than
            ' SQL Server would report for the same table.
            Dim sample As Object = rows.Select(Function(row) row(column)).FirstOrDefault(Function(v) v IsNot Nothing AndAlso Not IsDBNull(v))
            If TypeOf sample Is Long OrElse TypeOf sample Is Integer OrElse TypeOf sample Is Short OrElse TypeOf sample Is Byte Then
                types(i) = &H26
            ElseIf TypeOf sample Is Double OrElse TypeOf sample Is Single OrElse TypeOf sample Is Decimal Then
                types(i) = &H6D
            ElseIf TypeOf sample Is Boolean Then
                types(i) = &H68
            ElseIf TypeOf sample Is Date Then
                types(i) = &H6F
            Else
                types(i) = &HE7
            End If
            w.Write(0)
            w.Write(CUShort(1))
            w.Write(types(i))
            Select Case types(i)
                Case &HE7
                    w.Write(CUShort(8000))
                    w.Write(New Byte() {9, 4, 208, 0, 52})
                Case &H68
                    w.Write(CByte(1))
                Case Else
                    w.Write(CByte(8))
            End Select
            w.Write(BVarChar(names(i)))
        Next
        For Each row As Object() In rows
            w.Write(CByte(&HD1))
            For i As Integer = 0 To names.Count - 1
                Dim value As Object = row(i)
                Dim isNull As Boolean = value Is Nothing OrElse IsDBNull(value)
                Select Case types(i)
                    Case &HE7
                        If isNull Then
                            w.Write(CUShort(&HFFFF))
                        Else
                            Dim bytes As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
                            w.Write(CUShort(bytes.Length))
                            w.Write(bytes)
                        End If
                    Case Else
                        If isNull Then
                            w.Write(CByte(0))
                        ElseIf types(i) = &H68 Then
                            w.Write(CByte(1))
                            w.Write(CBool(value))
                        Else
                            w.Write(CByte(8))
                            Select Case types(i)
                                Case &H26
                                    w.Write(Convert.ToInt64(value))
                                Case &H6D
                                    w.Write(Convert.ToDouble(value))
                                Case &H6F
                                    Dim time As Date = CDate(value)
                                    w.Write(CInt((time.Date - New Date(1900, 1, 1)).TotalDays))
                                    w.Write(CUInt(Math.Round(time.TimeOfDay.TotalMilliseconds * 3 / 10)))
                            End Select
                        End If
                End Select
            Next
        Next
    End Sub
End Module
