' A SQL Server stand-in for trying and testing SQL_BU, which needs a SQL Server that can't be had
' here. It is not SQL Server: it speaks only as much TDS on 127.0.0.1 as System.Data.SqlClient
' needs for hs_sql.sqlBackUp (PRELOGIN without encryption, LOGIN7 with SQL authentication, RPC
' sp_executesql), accepts one user name and password, and carries out one statement:
' BACKUP DATABASE <name> TO DISK = <file>, with parameters or literals.
' Each database is the file <name>.mdf in the data folder; its backup is a new file holding a
' copy of its bytes.
' Anything else is answered with an error, never with a success it didn't do.
' Start: mono SqlServerStandIn.exe PORT DATAFOLDER USER PASSWORD (PORT 0 takes a free port).
Public Class SqlServerStandIn
    Private _listener As TcpListener
    Private _dataFolder As String
    Private _user As String
    Private _password As String

    Public Sub New(port As Integer, dataFolder As String, user As String, password As String)
        _listener = New TcpListener(IPAddress.Loopback, port)
        _dataFolder = dataFolder
        _user = user
        _password = password
    End Sub

    Public Shared Sub Main(args As String())
        Dim server As New SqlServerStandIn(CInt(args(0)), args(1), args(2), args(3))
        Console.WriteLine("SQL Server stand-in on 127.0.0.1," & server.Start())
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Starts listening and returns the port.
    ''' </summary>
    Public Function Start() As Integer
        _listener.Start()
        Dim accepting As New Thread(
            Sub()
                Try
                    Do
                        Dim client = _listener.AcceptTcpClient()
                        Dim serving As New Thread(Sub() serve(client))
                        serving.IsBackground = True
                        serving.Start()
                    Loop
                Catch ex As SocketException
                    ' The listener was stopped.
                End Try
            End Sub)
        accepting.IsBackground = True
        accepting.Start()
        Return CType(_listener.LocalEndpoint, IPEndPoint).Port
    End Function

    Public Sub [Stop]()
        _listener.Stop()
    End Sub

    Private Sub serve(client As TcpClient)
        Using client
            Dim stream = client.GetStream()
            Dim loggedIn = False
            Try
                Do
                    Dim type As Byte
                    Dim message = readMessage(stream, type)
                    If message Is Nothing Then Exit Do
                    If type = &H12 Then
                        send(stream, preLoginAnswer())
                    ElseIf type = &H10 Then
                        Dim user = loginField(message, 40, False)
                        loggedIn = user = _user AndAlso loginField(message, 44, True) = _password
                        send(stream, If(loggedIn, loginAnswer(), errorAnswer(18456, 14, "Login failed for user '" & user & "'.")))
                    ElseIf Not loggedIn Then
                        Exit Do
                    ElseIf type = &H3 Then
                        send(stream, rpc(message))
                    ElseIf type = &H1 Then
                        Dim headers = BitConverter.ToInt32(message, 0)
                        send(stream, execute(Encoding.Unicode.GetString(message, headers, message.Length - headers), New Dictionary(Of String, String)))
                    End If
                Loop
            Catch ex As IOException
                ' The client went away.
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Reads the packets of one message: an 8-byte header each (type, status, big-endian
    ''' length), the last with status bit 1. Returns Nothing when the client has closed.
    ''' </summary>
    Private Shared Function readMessage(stream As Stream, ByRef type As Byte) As Byte()
        Dim message As New MemoryStream
        Do
            Dim header = readBytes(stream, 8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim body = readBytes(stream, header(2) * 256 + header(3) - 8)
            If body Is Nothing Then Return Nothing
            message.Write(body, 0, body.Length)
            If (header(1) And 1) = 1 Then Return message.ToArray()
        Loop
    End Function

    Private Shared Function readBytes(stream As Stream, count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim filled = 0
        Do While filled < count
            Dim read = stream.Read(buffer, filled, count - filled)
            If read = 0 Then Return Nothing
            filled += read
        Loop
        Return buffer
    End Function

    ''' <summary>
    ''' Sends one answer (packet type 4) in one packet.
    ''' </summary>
    Private Shared Sub send(stream As Stream, payload As Byte())
        Dim length = payload.Length + 8
        Dim header As Byte() = {4, 1, CByte(length \ 256), CByte(length Mod 256), 0, 0, 1, 0}
        stream.Write(header, 0, 8)
        stream.Write(payload, 0, payload.Length)
    End Sub

    ''' <summary>
    ''' VERSION, ENCRYPTION = 2 (not supported, so the login comes in clear), INSTOPT, THREADID
    ''' and MARS = 0: each option is a token, a big-endian offset and length, then 0xFF and the data.
    ''' </summary>
    Private Shared Function preLoginAnswer() As Byte()
        Dim sizes As Integer() = {6, 1, 1, 4, 1}
        Dim data As Byte() = {15, 0, 0, 0, 0, 0, 2, 0, 0, 0, 0, 0, 0}
        Dim answer As New List(Of Byte)
        Dim offset = sizes.Length * 5 + 1
        For id = 0 To sizes.Length - 1
            answer.AddRange(New Byte() {CByte(id), 0, CByte(offset), 0, CByte(sizes(id))})
            offset += sizes(id)
        Next
        answer.Add(&HFF)
        answer.AddRange(data)
        Return answer.ToArray()
    End Function

    ''' <summary>
    ''' A LOGIN7 field: its offset and length in characters stand at position at. The password's
    ''' bytes are stored with each byte's nibbles swapped and XORed with 0xA5.
    ''' </summary>
    Private Shared Function loginField(message As Byte(), at As Integer, isPassword As Boolean) As String
        Dim bytes = New ArraySegment(Of Byte)(message, BitConverter.ToUInt16(message, at), BitConverter.ToUInt16(message, at + 2) * 2).ToArray()
        If isPassword Then
            For i = 0 To bytes.Length - 1
                Dim b = bytes(i) Xor &HA5
                bytes(i) = CByte(((b And &HF) << 4) Or (b >> 4))
            Next
        End If
        Return Encoding.Unicode.GetString(bytes)
    End Function

    ''' <summary>
    ''' ENVCHANGE 7 (the collation Latin1_General_CI_AS), LOGINACK for TDS 7.4, DONE.
    ''' </summary>
    Private Shared Function loginAnswer() As Byte()
        Dim answer As New MemoryStream
        Dim w As New BinaryWriter(answer)
        w.Write(New Byte() {&HE3, 8, 0, 7, 5, &H9, &H4, &HD0, 0, &H34, 0})
        Dim ack As New MemoryStream
        Dim a As New BinaryWriter(ack)
        a.Write(New Byte() {1, &H74, 0, 0, 4})
        bVarChar(a, "SQL Server stand-in")
        a.Write(New Byte() {16, 0, 0, 0})
        token(w, &HAD, ack.ToArray())
        done(w, 0)
        Return answer.ToArray()
    End Function

    ''' <summary>
    ''' An RPC: ALL_HEADERS, ProcID 10 (sp_executesql), option flags, then NVARCHAR parameters:
    ''' the statement, its declarations, then each parameter by name.
    ''' </summary>
    Private Function rpc(message As Byte()) As Byte()
        Dim pos = BitConverter.ToInt32(message, 0)
        If BitConverter.ToUInt16(message, pos) <> &HFFFF OrElse BitConverter.ToUInt16(message, pos + 2) <> 10 Then
            Return errorAnswer(2812, 16, "Only sp_executesql is known to the stand-in.")
        End If
        pos += 6
        Dim values As New List(Of String)
        Dim parameters As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Do While pos < message.Length
            Dim name = Encoding.Unicode.GetString(message, pos + 1, message(pos) * 2)
            pos += 1 + message(pos) * 2 + 1
            If message(pos) <> &HE7 OrElse BitConverter.ToUInt16(message, pos + 1) = &HFFFF Then
                Return errorAnswer(8016, 16, "The stand-in takes only NVARCHAR parameters of up to 4000 characters.")
            End If
            ' A length of 0xFFFF is NULL, taken as empty.
            Dim length = BitConverter.ToUInt16(message, pos + 8) Mod &HFFFF
            Dim value = Encoding.Unicode.GetString(message, pos + 10, length)
            pos += 10 + length
            values.Add(value)
            If name <> "" Then parameters(name) = value
        Loop
        Return execute(values(0), parameters)
    End Function

    Private Function execute(statement As String, parameters As Dictionary(Of String, String)) As Byte()
        Dim backup = Regex.Match(statement, "^\s*BACKUP\s+DATABASE\s+(\S+)\s+TO\s+DISK\s*=\s*(\S+?)\s*;?\s*$", RegexOptions.IgnoreCase)
        If Not backup.Success Then
            Return errorAnswer(40000, 16, "The stand-in carries out only BACKUP DATABASE ... TO DISK = ...")
        End If
        Dim names As New List(Of String)
        For Each group In {backup.Groups(1).Value, backup.Groups(2).Value}
            If group.StartsWith("@") Then
                If Not parameters.ContainsKey(group) Then Return errorAnswer(137, 15, "Must declare the scalar variable """ & group & """.")
                names.Add(parameters(group))
            Else
                names.Add(Regex.Replace(group, "^N?'(.*)'$|^\[(.*)\]$", "$1$2"))
            End If
        Next
        Dim database = Path.Combine(_dataFolder, names(0) & ".mdf")
        If Not File.Exists(database) Then
            Return errorAnswer(911, 16, "Database '" & names(0) & "' does not exist. Make sure that the name is entered correctly.")
        End If
        Try
            File.WriteAllBytes(names(1), File.ReadAllBytes(database))
        Catch ex As Exception
            Return errorAnswer(3201, 16, "Cannot open backup device '" & names(1) & "'. " & ex.Message)
        End Try
        Dim answer As New MemoryStream
        done(New BinaryWriter(answer), 0)
        Return answer.ToArray()
    End Function

    ''' <summary>
    ''' ERROR (number, state, class, message, server, procedure, line), then DONE with its error bit.
    ''' </summary>
    Private Shared Function errorAnswer(number As Integer, severity As Byte, text As String) As Byte()
        Dim body As New MemoryStream
        Dim b As New BinaryWriter(body)
        b.Write(number)
        b.Write(New Byte() {1, severity})
        b.Write(CUShort(text.Length))
        b.Write(Encoding.Unicode.GetBytes(text))
        bVarChar(b, "stand-in")
        bVarChar(b, "")
        b.Write(1)
        Dim answer As New MemoryStream
        Dim w As New BinaryWriter(answer)
        token(w, &HAA, body.ToArray())
        done(w, 2)
        Return answer.ToArray()
    End Function

    Private Shared Sub token(w As BinaryWriter, type As Byte, body As Byte())
        w.Write(type)
        w.Write(CUShort(body.Length))
        w.Write(body)
    End Sub

    Private Shared Sub done(w As BinaryWriter, status As UShort)
        w.Write(CByte(&HFD))
        w.Write(status)
        w.Write(CUShort(0))
        w.Write(0L)
    End Sub

    Private Shared Sub bVarChar(w As BinaryWriter, text As String)
        w.Write(CByte(text.Length))
        w.Write(Encoding.Unicode.GetBytes(text))
    End Sub
End Class
