' Stand-in for the SQL Server that Module1.WriteEof writes to, which cannot be had here. It listens
' on 127.0.0.1 and speaks just enough TDS for the SqlClient of Mono to log in with a SQL login and
' run a parameterised statement through sp_executesql: it prints one line per statement, the
' statement and each parameter's name and value, appends that line to a file when given one, and
' answers with one row affected. Usage: mono SqlServer.exe [port, default 1433] [file]
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module SqlServer

    Private rowFile As String
    Private ReadOnly rowLock As New Object

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 1433)
        If args.Length > 1 Then rowFile = args(1)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim session As New Threading.Thread(Sub() Serve(client))
            session.IsBackground = True
            session.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Try
                Do
                    Dim type As Byte
                    Dim message As Byte() = ReadMessage(stream, type)
                    If message Is Nothing Then Exit Do
                    Select Case type
                        Case &H12 ' PRELOGIN
                            Reply(stream, PreLoginReply())
                        Case &H10 ' LOGIN7
                            ' The password is never read here, so any login is accepted; SQL
                            ' Server rejects a login whose password is wrong.
                            Reply(stream, LoginReply(message))
                        Case &H3 ' RPC
                            Reply(stream, RpcReply(message))
                        ' SQL batches (type 1) and attention signals (type 6) close the connection
                        ' here, whereas SQL Server runs a batch and answers an attention.
                        Case Else
                            Console.WriteLine("Packet type " & type & " is not served; connection closed")
                            Exit Do
                    End Select
                Loop
            Catch ex As IOException
                ' The client went away.
            End Try
        End Using
    End Sub

    ''' <summary>Reads the packets of one message up to the one marked end of message.</summary>
    Private Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim message As New MemoryStream()
        Do
            Dim header As Byte() = ReadExactly(stream, 8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim length As Integer = header(2) * 256 + header(3)
            Dim payload As Byte() = ReadExactly(stream, length - 8)
            If payload Is Nothing Then Return Nothing
            message.Write(payload, 0, payload.Length)
            If (header(1) And 1) = 1 Then Return message.ToArray()
        Loop
    End Function

    Private Function ReadExactly(ByVal stream As Stream, ByVal count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done As Integer = 0
        While done < count
            Dim n As Integer = stream.Read(buffer, done, count - done)
            If n <= 0 Then Return Nothing
            done += n
        End While
        Return buffer
    End Function

    ''' <summary>Sends a tabular result in one packet.</summary>
    Private Sub Reply(ByVal stream As Stream, ByVal data As Byte())
        Dim length As Integer = data.Length + 8
        Dim header As Byte() = {&H4, &H1, CByte(length \ 256), CByte(length Mod 256), 0, &H33, 1, 0}
        stream.Write(header, 0, 8)
        stream.Write(data, 0, data.Length)
        stream.Flush()
    End Sub

    Private Function PreLoginReply() As Byte()
        Dim reply As New MemoryStream()
        ' Options: VERSION (6 bytes), ENCRYPTION (1), INSTOPT (1), MARS (1); then their data.
        Dim options As Byte()() = {New Byte() {0, 16, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0}}
        ' ENCRYPTION is always answered with 2, not supported, whatever the client asks for; SQL
        ' Server can agree to encrypt the connection.
        Dim tokens As Byte() = {0, 1, 2, 4}
        Dim offset As Integer = tokens.Length * 5 + 1
        For i As Integer = 0 To tokens.Length - 1
            reply.Write(New Byte() {tokens(i), 0, CByte(offset), 0, CByte(options(i).Length)}, 0, 5)
            offset += options(i).Length
        Next
        reply.WriteByte(&HFF)
        For Each data As Byte() In options
            reply.Write(data, 0, data.Length)
        Next
        Return reply.ToArray()
    End Function

    Private Function LoginReply(ByVal login As Byte()) As Byte()
        Dim user As String = LoginString(login, 40)
        Dim database As String = LoginString(login, 68)
        If database = "" Then database = "master"
        Dim packetSize As String = BitConverter.ToInt32(login, 8).ToString()
        Console.WriteLine("Login: " & user & ", database " & database)
        Dim reply As New MemoryStream()
        EnvChange(reply, 1, VarChar(database), VarChar("master"))
        EnvChange(reply, 7, New Byte() {5, &H9, &H4, &HD0, &H0, &H34}, New Byte() {0})
        Dim ack As New MemoryStream()
        ack.Write(New Byte() {1, &H74, 0, 0, &H4}, 0, 5)
        Dim name As Byte() = VarChar("Microsoft SQL Server")
        ack.Write(name, 0, name.Length)
        ack.Write(New Byte() {16, 0, 0, 0}, 0, 4)
        Token(reply, &HAD, ack.ToArray())
        EnvChange(reply, 4, VarChar(packetSize), VarChar("4096"))
        Done(reply, &HFD, 0, 0, 0)
        Return reply.ToArray()
    End Function

    ''' <summary>A LOGIN7 string: its offset and length in characters stand at the given place.</summary>
    Private Function LoginString(ByVal login As Byte(), ByVal at As Integer) As String
        Return Encoding.Unicode.GetString(login, BitConverter.ToUInt16(login, at), BitConverter.ToUInt16(login, at + 2) * 2)
    End Function

    Private Function RpcReply(ByVal rpc As Byte()) As Byte()
        Dim pos As Integer = BitConverter.ToInt32(rpc, 0) ' past ALL_HEADERS
        If BitConverter.ToUInt16(rpc, pos) = &HFFFF Then
            pos += 4 ' procedure number (10 = sp_executesql)
        Else
            pos += 2 + BitConverter.ToUInt16(rpc, pos) * 2
        End If
        pos += 2 ' option flags
        Dim values As New List(Of String)
        Dim line As New StringBuilder()
        Dim missing As String = Nothing
        While pos < rpc.Length
            Dim name As String = Encoding.Unicode.GetString(rpc, pos + 1, rpc(pos) * 2)
            pos += 1 + rpc(pos) * 2
            ' A parameter sent as DEFAULT (the client's Nothing) has no value for sp_executesql.
            If (rpc(pos) And 2) = 2 AndAlso missing Is Nothing Then missing = name
            pos += 1
            ' Only NVARCHAR parameters are read. A parameter of any other type raises an
            ' IOException, which ends this session through the handler in Serve; SQL Server
            ' accepts every TDS data type.
            If rpc(pos) <> &HE7 Then Throw New IOException("Parameter type " & rpc(pos) & " is not served")
            Dim maxLength As Integer = BitConverter.ToUInt16(rpc, pos + 1)
            pos += 8 ' type, max length, collation
            Dim value As String = Nothing
            If maxLength = &HFFFF Then
                Dim total As ULong = BitConverter.ToUInt64(rpc, pos)
                pos += 8
                If total <> ULong.MaxValue Then
                    Dim text As New StringBuilder()
                    Do
                        Dim chunk As Integer = BitConverter.ToInt32(rpc, pos)
                        pos += 4
                        If chunk = 0 Then Exit Do
                        text.Append(Encoding.Unicode.GetString(rpc, pos, chunk))
                        pos += chunk
                    Loop
                    value = text.ToString()
                End If
            Else
                Dim length As Integer = BitConverter.ToUInt16(rpc, pos)
                pos += 2
                If length <> &HFFFF Then
                    value = Encoding.Unicode.GetString(rpc, pos, length)
                    pos += length
                End If
            End If
            values.Add(value)
            ' The first two of sp_executesql are the statement and the parameters' declarations.
            If values.Count = 1 Then
                line.Append(value)
            ElseIf values.Count > 2 Then
                line.Append(vbTab & name & "=" & If(value, "NULL"))
            End If
        End While
        Dim reply As New MemoryStream()
        If missing IsNot Nothing Then
            Dim text As String = "The parameterized query expects the parameter '" & missing & "', which was not supplied."
            Console.WriteLine("Error 8178: " & text)
            Dim [error] As New MemoryStream()
            [error].Write(BitConverter.GetBytes(8178), 0, 4)
            [error].Write(New Byte() {1, 16}, 0, 2) ' state, class
            [error].Write(BitConverter.GetBytes(CUShort(text.Length)), 0, 2)
            [error].Write(Encoding.Unicode.GetBytes(text), 0, text.Length * 2)
            [error].Write(New Byte() {0, 0, 1, 0, 0, 0}, 0, 6) ' server, procedure, line 1
            Token(reply, &HAA, [error].ToArray())
            Done(reply, &HFE, 2, &HE0, 0)
            Return reply.ToArray()
        End If
        Console.WriteLine(line.ToString())
        If rowFile IsNot Nothing Then
            SyncLock rowLock
                File.AppendAllText(rowFile, line.ToString() & Environment.NewLine)
            End SyncLock
        End If
        ' The statement is never run and is always reported as one row affected, whereas SQL
        ' Server executes it and reports the rows it actually touched.
        Done(reply, &HFF, &H10, &HC3, 1)
        reply.Write(New Byte() {&H79, 0, 0, 0, 0}, 0, 5)
        Done(reply, &HFE, 0, &HE0, 0)
        Return reply.ToArray()
    End Function

    Private Function VarChar(ByVal text As String) As Byte()
        Dim bytes As Byte() = Encoding.Unicode.GetBytes(text)
        Dim result(bytes.Length) As Byte
        result(0) = CByte(text.Length)
        bytes.CopyTo(result, 1)
        Return result
    End Function

    Private Sub EnvChange(ByVal reply As Stream, ByVal type As Byte, ByVal newValue As Byte(), ByVal oldValue As Byte())
        Dim data As New MemoryStream()
        data.WriteByte(type)
        data.Write(newValue, 0, newValue.Length)
        data.Write(oldValue, 0, oldValue.Length)
        Token(reply, &HE3, data.ToArray())
    End Sub

    ''' <summary>A token with a two-byte length.</summary>
    Private Sub Token(ByVal reply As Stream, ByVal type As Byte, ByVal data As Byte())
        reply.WriteByte(type)
        reply.Write(BitConverter.GetBytes(CUShort(data.Length)), 0, 2)
        reply.Write(data, 0, data.Length)
    End Sub

    Private Sub Done(ByVal reply As Stream, ByVal type As Byte, ByVal status As UShort, ByVal command As UShort, ByVal rows As Long)
        reply.WriteByte(type)
        reply.Write(BitConverter.GetBytes(status), 0, 2)
        reply.Write(BitConverter.GetBytes(command), 0, 2)
        reply.Write(BitConverter.GetBytes(rows), 0, 8)
    End Sub

End Module
