' Stand-in for SQL Server, a host program that is not rebuilt here. It listens on a loopback port
' and speaks the part of TDS 7.4 that Mono's SqlClient uses (PRELOGIN without encryption, LOGIN7
' accepted as given, SQLBatch, and RPC sp_executesql with its parameters). Every statement is
' handed as it is, with its parameters by name, to SQLite; result sets, row counts and SQLite's
' errors go back as TDS tokens.
' Usage: SqlServer.exe PORT DATABASE_FILE [SQL files run first when DATABASE_FILE is new]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Mono.Data.Sqlite

Module TdsServer

    Private Const PacketSize As Integer = 4096
    Private database As SqliteConnection

    Sub Main(ByVal args() As String)
        Dim isNew As Boolean = Not File.Exists(args(1))
        database = New SqliteConnection("Data Source=" & args(1))
        database.Open()
        If isNew Then
            For Each script As String In args.Skip(2)
                Using command As New SqliteCommand(File.ReadAllText(script), database)
                    command.ExecuteNonQuery()
                End Using
            Next
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1," & args(0) & " with " & args(1))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(client)) With {.IsBackground = True}
            worker.Start()
        Loop
    End Sub

    ''' <summary>Answers the messages of one connection until the client closes it.</summary>
    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Try
                Do
                    Dim type As Byte
                    Dim message() As Byte = ReadMessage(stream, type)
                    If message Is Nothing Then Exit Do
                    Select Case type
                        Case &H12 : Send(stream, PreloginReply())
                        Case &H10 : Send(stream, LoginReply())
                        Case &H1, &H3 : Send(stream, Execute(message, type = &H3))
                        Case &H6 : Send(stream, Done(&H20, 0))
                    End Select
                Loop
            Catch ex As IOException
            End Try
        End Using
    End Sub

    ''' <summary>Reads the packets of one message; Nothing when the connection is closed.</summary>
    Private Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim message As New MemoryStream()
        Dim header(7) As Byte
        Do
            If Not ReadFully(stream, header, 8) Then Return Nothing
            type = header(0)
            Dim data(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFully(stream, data, data.Length) Then Return Nothing
            message.Write(data, 0, data.Length)
        Loop Until (header(1) And 1) = 1
        Return message.ToArray()
    End Function

    Private Function ReadFully(ByVal stream As Stream, ByVal buffer() As Byte, ByVal count As Integer) As Boolean
        Dim done As Integer = 0
        While done < count
            Dim read As Integer = stream.Read(buffer, done, count - done)
            If read = 0 Then Return False
            done += read
        End While
        Return True
    End Function

    ''' <summary>Sends a reply message (type 4), split into packets.</summary>
    Private Sub Send(ByVal stream As Stream, ByVal payload() As Byte)
        Dim offset As Integer = 0
        Dim packetId As Byte = 1
        Do
            Dim size As Integer = Math.Min(PacketSize - 8, payload.Length - offset)
            Dim isLast As Boolean = offset + size = payload.Length
            Dim length As Integer = size + 8
            stream.Write({4, CByte(If(isLast, 1, 0)), CByte(length >> 8), CByte(length And &HFF), 0, 0, packetId, 0}, 0, 8)
            stream.Write(payload, offset, size)
            offset += size
            packetId = CByte((packetId + 1) And &HFF)
        Loop Until offset = payload.Length
    End Sub

    Private Function PreloginReply() As Byte()
        ' VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID (empty), MARS, then the data.
        Return {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, &HFF,
                15, 0, 7, &HD0, 0, 0, 2, 0, 0}
    End Function

    Private Function LoginReply() As Byte()
        Dim reply As New MemoryStream()
        Dim w As New BinaryWriter(reply, Encoding.Unicode)
        Dim catalog As String = "master"
        Dim program As String = "Microsoft SQL Server"
        ' The database reported after login is always master, whatever database the LOGIN7 message
        ' asked for. A real SQL Server reports the database the session actually switched to.
        w.Write(CByte(&HE3)) : w.Write(CShort(3 + 2 * catalog.Length)) : w.Write(CByte(1))
        WriteBVarChar(w, catalog) : w.Write(CByte(0))
        w.Write(CByte(&HE3)) : w.Write(CShort(8)) : w.Write(CByte(7))
        w.Write(New Byte() {5, 9, 4, &HD0, 0, &H34, 0})
        w.Write(CByte(&HAD)) : w.Write(CShort(10 + 2 * program.Length)) : w.Write(CByte(1))
        w.Write(New Byte() {&H74, 0, 0, 4}) : WriteBVarChar(w, program) : w.Write(New Byte() {15, 0, 7, &HD0})
        w.Write(Done(0, 0))
        Return reply.ToArray()
    End Function

    Private Function Done(ByVal status As Short, ByVal count As Long) As Byte()
        Dim token As New MemoryStream()
        Dim w As New BinaryWriter(token)
        w.Write(CByte(&HFD)) : w.Write(status) : w.Write(CShort(0)) : w.Write(count)
        Return token.ToArray()
    End Function

    Private Sub WriteBVarChar(ByVal w As BinaryWriter, ByVal text As String)
        w.Write(CByte(text.Length)) : w.Write(Encoding.Unicode.GetBytes(text))
    End Sub

    ''' <summary>Runs a SQLBatch or an RPC sp_executesql on SQLite and builds the reply tokens.</summary>
    Private Function Execute(ByVal message() As Byte, ByVal isRpc As Boolean) As Byte()
        Dim reply As New MemoryStream()
        Dim w As New BinaryWriter(reply, Encoding.Unicode)
        Try
            Dim r As New BinaryReader(New MemoryStream(message), Encoding.Unicode)
            r.ReadBytes(r.ReadInt32() - 4)
            SyncLock database
                Using command As New SqliteCommand(database)
                    If isRpc Then
                        ReadRpc(r, command)
                    Else
                        command.CommandText = Encoding.Unicode.GetString(r.ReadBytes(message.Length - 4))
                    End If
                    Using reader As SqliteDataReader = command.ExecuteReader()
                        Do
                            If reader.FieldCount > 0 Then WriteResult(w, reader)
                        Loop While reader.NextResult()
                        ' A single DONE closes the whole batch, with SQLite's total of affected
                        ' rows, and a negative count becomes 0. A real SQL Server sends a DONE for
                        ' each statement, each with its own count.
                        w.Write(Done(&H10, Math.Max(reader.RecordsAffected, 0)))
                    End Using
                End Using
            End SyncLock
        Catch ex As Exception
            reply.SetLength(0)
            Dim text As String = ex.Message
            Dim server As String = "SqlServer"
            w.Write(CByte(&HAA)) : w.Write(CShort(4 + 1 + 1 + 2 + 2 * text.Length + 1 + 2 * server.Length + 1 + 4))
            ' Every failure, whatever its cause, goes out as error number 50000 with state 1 and
            ' severity 16, and only SQLite's message text varies. A real SQL Server sends the
            ' number, state and severity of the actual error.
            w.Write(50000) : w.Write(CByte(1)) : w.Write(CByte(16))
            w.Write(CShort(text.Length)) : w.Write(Encoding.Unicode.GetBytes(text))
            WriteBVarChar(w, server) : w.Write(CByte(0)) : w.Write(1)
            w.Write(Done(2, 0))
        End Try
        Return reply.ToArray()
    End Function

    ''' <summary>Reads an RPC to sp_executesql: the SQL text, the declarations (unused), then the parameters.</summary>
    Private Sub ReadRpc(ByVal r As BinaryReader, ByVal command As SqliteCommand)
        If r.ReadUInt16() <> &HFFFF OrElse r.ReadUInt16() <> 10 Then Throw New NotSupportedException("Only sp_executesql is served.")
        r.ReadUInt16()
        Dim index As Integer = 0
        While r.BaseStream.Position < r.BaseStream.Length
            Dim name As String = Encoding.Unicode.GetString(r.ReadBytes(2 * r.ReadByte()))
            r.ReadByte()
            Dim value As Object = ReadValue(r)
            If index = 0 Then
                command.CommandText = CStr(value)
            ElseIf index > 1 Then
                command.Parameters.AddWithValue(name, value)
            End If
            index += 1
        End While
    End Sub

    ''' <summary>Reads one parameter's TYPE_INFO and value; DBNull for NULL.</summary>
    Private Function ReadValue(ByVal r As BinaryReader) As Object
        Dim type As Byte = r.ReadByte()
        Select Case type
            Case &HE7, &HEF, &HA7, &HAF ' NVARCHAR, NCHAR, VARCHAR, CHAR
                r.ReadUInt16() : r.ReadBytes(5)
                Dim length As Integer = r.ReadUInt16()
                If length = &HFFFF Then Return DBNull.Value
                Dim text() As Byte = r.ReadBytes(length)
                Return If(type = &HE7 OrElse type = &HEF, Encoding.Unicode.GetString(text), Encoding.Default.GetString(text))
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                r.ReadByte() : r.ReadByte()
                Dim scale As Byte = r.ReadByte()
                Dim length As Integer = r.ReadByte()
                If length = 0 Then Return DBNull.Value
                Dim isPositive As Boolean = r.ReadByte() = 1
                Dim magnitude(15) As Byte
                r.ReadBytes(length - 1).CopyTo(magnitude, 0)
                Return New Decimal(BitConverter.ToInt32(magnitude, 0), BitConverter.ToInt32(magnitude, 4), BitConverter.ToInt32(magnitude, 8), Not isPositive, scale)
            Case &H26, &H6D, &H68, &H6F ' INTN, FLTN, BITN, DATETIMN
                r.ReadByte()
                Dim length As Integer = r.ReadByte()
                If length = 0 Then Return DBNull.Value
                Select Case type * 100 + length
                    Case &H26 * 100 + 1 : Return CInt(r.ReadByte())
                    Case &H26 * 100 + 2 : Return CInt(r.ReadInt16())
                    Case &H26 * 100 + 4 : Return r.ReadInt32()
                    Case &H26 * 100 + 8 : Return r.ReadInt64()
                    Case &H6D * 100 + 4 : Return CDbl(r.ReadSingle())
                    Case &H6D * 100 + 8 : Return r.ReadDouble()
                    Case &H68 * 100 + 1 : Return r.ReadByte() <> 0
                    Case &H6F * 100 + 4 : Return New DateTime(1900, 1, 1).AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16())
                    Case &H6F * 100 + 8 : Return New DateTime(1900, 1, 1).AddDays(r.ReadInt32()).AddMilliseconds(Math.Round(r.ReadUInt32() * 10 / 3))
                End Select
        End Select
        ' Types other than the character, decimal, integer, float, bit and datetime ones above
        ' stop the batch with this error. A real SQL Server accepts the other parameter types,
        ' such as uniqueidentifier, varbinary and date.
        Throw New NotSupportedException("TDS type 0x" & type.ToString("X2") & " is not served.")
    End Function

    ''' <summary>
    ''' Writes the current result set: COLMETADATA, a ROW for each row, DONE. A column whose values
    ''' are all integers is a BIGINT, all numbers a FLOAT, anything else NVARCHAR.
    ''' </summary>
    Private Sub WriteResult(ByVal w As BinaryWriter, ByVal reader As SqliteDataReader)
        Dim rows As New List(Of Object())
        While reader.Read()
            Dim values(reader.FieldCount - 1) As Object
            reader.GetValues(values)
            rows.Add(values)
        End While
        Dim types(reader.FieldCount - 1) As Byte
        w.Write(CByte(&H81)) : w.Write(CShort(reader.FieldCount))
        For index As Integer = 0 To reader.FieldCount - 1
            Dim column As Integer = index
            Dim values = rows.Select(Function(row) row(column)).Where(Function(value) Not IsDBNull(value)).ToList()
            types(column) = If(values.Count = 0, &HE7, If(values.All(Function(value) TypeOf value Is Long OrElse TypeOf value Is Integer), &H26,
                            If(values.All(Function(value) TypeOf value Is Long OrElse TypeOf value Is Integer OrElse TypeOf value Is Double OrElse TypeOf value Is Decimal), &H6D, &HE7)))
            w.Write(0) : w.Write(CShort(9)) : w.Write(types(column))
            If types(column) = &HE7 Then
                w.Write(CShort(8000)) : w.Write(New Byte() {9, 4, &HD0, 0, &H34})
            Else
                w.Write(CByte(8))
            End If
            WriteBVarChar(w, reader.GetName(column))
        Next
        For Each row As Object() In rows
            w.Write(CByte(&HD1))
            For column As Integer = 0 To row.Length - 1
                If IsDBNull(row(column)) Then
                    w.Write(If(types(column) = &HE7, New Byte() {&HFF, &HFF}, New Byte() {0}))
                ElseIf types(column) = &H26 Then
                    w.Write(CByte(8)) : w.Write(Convert.ToInt64(row(column)))
                ElseIf types(column) = &H6D Then
                    w.Write(CByte(8)) : w.Write(Convert.ToDouble(row(column)))
                Else
                    Dim text() As Byte = Encoding.Unicode.GetBytes(Convert.ToString(row(column), Globalization.CultureInfo.InvariantCulture))
                    w.Write(CShort(text.Length)) : w.Write(text)
                End If
            Next
        Next
        w.Write(Done(&H11, rows.Count))
    End Sub

End Module
