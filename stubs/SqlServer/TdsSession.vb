Imports System.Data
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports Microsoft.Data.Sqlite

''' <summary>
''' One client connection: TDS packets in, SQLite work, TDS tokens out. One SQLite connection each,
''' so that last_insert_rowid() is this client's SCOPE_IDENTITY().
''' </summary>
Public Class TdsSession
    Private Const PacketSize As Integer = 4096
    Private ReadOnly client As TcpClient
    Private ReadOnly stream As NetworkStream
    Private ReadOnly db As SqliteConnection
    ''' <summary>Full declared types by table and column, as PRAGMA table_info gives them.</summary>
    Private ReadOnly declared As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ByVal client As TcpClient, ByVal connection As String)
        Me.client = client
        stream = client.GetStream()
        db = New SqliteConnection(connection)
    End Sub

    Public Sub Run()
        Try
            db.Open()
            Do
                Dim type As Byte
                Dim message As Byte() = ReadMessage(type)
                If message Is Nothing Then Exit Do
                Select Case type
                    Case &H12 : Send(PreLogin())
                    Case &H10 : Send(LoginAck())
                    Case &H1
                        Dim r As New BinaryReader(New MemoryStream(message), Encoding.Unicode)
                        r.ReadBytes(r.ReadInt32() - 4)
                        Send(Execute(Encoding.Unicode.GetString(r.ReadBytes(message.Length - CInt(r.BaseStream.Position))), New Dictionary(Of String, Object), False))
                    Case &H3 : Send(Rpc(message))
                    ' Any other message, attention included, gets a plain DONE with status 0,
                    ' while SQL Server acknowledges an attention with the DONE_ATTN status bit.
                    Case Else : Send(Done(&HFD, 0, 0, 0))
                End Select
            Loop
        Catch ex As IOException
        Finally
            db.Dispose()
            client.Close()
        End Try
    End Sub

    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim message As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not Fill(header) Then Return Nothing
            type = header(0)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            If Not Fill(body) Then Return Nothing
            message.Write(body, 0, body.Length)
        Loop Until (header(1) And 1) = 1
        Return message.ToArray()
    End Function

    Private Function Fill(ByVal buffer As Byte()) As Boolean
        Dim got As Integer = 0
        While got < buffer.Length
            Dim n As Integer = stream.Read(buffer, got, buffer.Length - got)
            If n = 0 Then Return False
            got += n
        End While
        Return True
    End Function

    ''' <summary>Sends a reply as tabular-result packets (type 4) of at most PacketSize bytes.</summary>
    Private Sub Send(ByVal payload As Byte())
        Dim offset As Integer = 0
        Dim id As Byte = 1
        Do
            Dim size As Integer = Math.Min(PacketSize - 8, payload.Length - offset)
            Dim last As Boolean = offset + size = payload.Length
            Dim packet(size + 7) As Byte
            packet(0) = 4
            packet(1) = If(last, CByte(1), CByte(0))
            packet(2) = CByte((size + 8) >> 8)
            packet(3) = CByte((size + 8) And &HFF)
            ' Bytes 4 and 5 (the SPID) stay zero in every packet, where SQL Server puts the
            ' session's process id.
            packet(6) = id
            Array.Copy(payload, offset, packet, 8, size)
            stream.Write(packet, 0, packet.Length)
            offset += size
            id = CByte((id + 1) And &HFF)
            If last Then Exit Do
        Loop
    End Sub

    ''' <summary>PRELOGIN options VERSION and ENCRYPTION = 2 (not supported), so LOGIN7 comes in clear.</summary>
    Private Shared Function PreLogin() As Byte()
        Return {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2}
    End Function

    Private Shared Function LoginAck() As Byte()
        Dim ack As New Tokens
        Dim name As Byte() = Encoding.Unicode.GetBytes("SQL Server")
        ack.Byte1(&HAD).Short2(10 + name.Length).Byte1(1).Raw({&H74, 0, 0, 4}).Byte1(name.Length \ 2).Raw(name).Raw({15, 0, 7, &HD0})
        Dim size As Byte() = Encoding.Unicode.GetBytes("4096")
        ack.Byte1(&HE3).Short2(3 + 2 * size.Length).Byte1(4).Byte1(4).Raw(size).Byte1(4).Raw(size)
        ' The collation: SqlClient writes it with every string parameter.
        ack.Byte1(&HE3).Short2(8).Byte1(7).Byte1(5).Raw({9, 4, &HD0, 0, &H34}).Byte1(0)
        ack.Raw(Done(&HFD, 0, 0, 0))
        Return ack.ToArray()
    End Function

    Private Shared Function Done(ByVal token As Byte, ByVal status As Integer, ByVal command As Integer, ByVal count As Long) As Byte()
        Return New Tokens().Byte1(token).Short2(status).Short2(command).Long8(count).ToArray()
    End Function

    ''' <summary>
    ''' An RPC call of sp_executesql: the statement, the declarations, then each parameter.
    ''' </summary>
    Private Function Rpc(ByVal message As Byte()) As Byte()
        Dim r As New BinaryReader(New MemoryStream(message), Encoding.Unicode)
        r.ReadBytes(r.ReadInt32() - 4)
        Dim nameLength As Integer = r.ReadUInt16()
        ' Whatever procedure the RPC names or numbers, it is run as sp_executesql, where a server
        ' would run that procedure.
        If nameLength = &HFFFF Then r.ReadUInt16() Else r.ReadBytes(nameLength * 2)
        r.ReadUInt16()
        Dim values As New List(Of Object)
        Dim names As New List(Of String)
        While r.BaseStream.Position < message.Length
            names.Add(Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2)))
            r.ReadByte()
            values.Add(ReadValue(r))
        End While
        Dim parameters As New Dictionary(Of String, Object)
        For i As Integer = 2 To values.Count - 1
            parameters(names(i)) = values(i)
        Next
        Return Execute(CStr(values(0)), parameters, True)
    End Function

    ''' <summary>Reads one TYPE_INFO and its value, for the types that SqlClient sends.</summary>
    Private Shared Function ReadValue(ByVal r As BinaryReader) As Object
        Dim type As Byte = r.ReadByte()
        Select Case type
            Case &HE7, &HA7, &HEF, &HAF
                Dim max As Integer = r.ReadUInt16()
                r.ReadBytes(5)
                Dim data As Byte()
                If max = &HFFFF Then
                    If r.ReadUInt64() = ULong.MaxValue Then Return DBNull.Value
                    Dim plp As New MemoryStream
                    Do
                        Dim chunk As Integer = r.ReadInt32()
                        If chunk = 0 Then Exit Do
                        plp.Write(r.ReadBytes(chunk), 0, chunk)
                    Loop
                    data = plp.ToArray()
                Else
                    Dim length As Integer = r.ReadUInt16()
                    If length = &HFFFF Then Return DBNull.Value
                    data = r.ReadBytes(length)
                End If
                If type = &HE7 Or type = &HEF Then Return Encoding.Unicode.GetString(data)
                ' Single-byte strings are read as Latin-1 whatever collation comes with them,
                ' where SQL Server decodes them by that collation's code page.
                Return Encoding.Latin1.GetString(data)
            Case &H26, &H68, &H6D, &H6E, &H6F
                r.ReadByte()
                Dim length As Integer = r.ReadByte()
                If length = 0 Then Return DBNull.Value
                Select Case type
                    Case &H26
                        If length = 1 Then Return CLng(r.ReadByte())
                        If length = 2 Then Return CLng(r.ReadInt16())
                        If length = 4 Then Return CLng(r.ReadInt32())
                        Return r.ReadInt64()
                    Case &H68 : Return CLng(r.ReadByte())
                    Case &H6D : Return If(length = 4, CDbl(r.ReadSingle()), r.ReadDouble())
                    Case &H6E
                        ' Money becomes a Double here, which cannot hold every four-decimal amount
                        ' exactly as SQL Server's money does.
                        If length = 4 Then Return r.ReadInt32() / 10000.0
                        Dim high As Long = r.ReadInt32()
                        Return ((high << 32) Or r.ReadUInt32()) / 10000.0
                    Case Else
                        If length = 4 Then Return FormatDate(New DateTime(1900, 1, 1).AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16()))
                        ' Dates reach SQLite as text to the whole second, so the fractions of a
                        ' second that SQL Server's datetime keeps are dropped.
                        Return FormatDate(New DateTime(1900, 1, 1).AddDays(r.ReadInt32()).AddMilliseconds(r.ReadUInt32() * 10 / 3))
                End Select
            Case &H6A, &H6C
                r.ReadByte()
                r.ReadByte()
                Dim scale As Integer = r.ReadByte()
                Dim length As Integer = r.ReadByte()
                If length = 0 Then Return DBNull.Value
                Dim positive As Boolean = r.ReadByte() = 1
                Dim digits As Byte() = r.ReadBytes(length - 1)
                Dim value As New Numerics.BigInteger(digits.Concat({CByte(0)}).ToArray())
                ' Decimal values become a Double here, so digits beyond its precision are lost,
                ' where SQL Server keeps the exact decimal.
                Return If(positive, 1, -1) * CDbl(value) / Math.Pow(10, scale)
            Case &H28
                If r.ReadByte() = 0 Then Return DBNull.Value
                Dim day As Byte() = r.ReadBytes(3)
                Return FormatDate(New DateTime(1, 1, 1).AddDays(day(0) + day(1) * 256 + day(2) * 65536))
        End Select
        Throw New NotSupportedException("parameter type " & type)
    End Function

    Private Shared Function FormatDate(ByVal value As DateTime) As String
        Return value.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Runs one statement on SQLite and returns its result set or row count, or its error as an
    ''' ERROR token whose message SqlException carries.
    ''' </summary>
    Private Function Execute(ByVal sql As String, ByVal parameters As Dictionary(Of String, Object), ByVal rpc As Boolean) As Byte()
        Dim reply As New Tokens
        Dim command As Integer = If(sql.TrimStart().StartsWith("select", StringComparison.OrdinalIgnoreCase), &HC1, &HC3)
        Dim count As Long = 0
        Dim failed As Boolean = False
        Try
            Using cmd As SqliteCommand = db.CreateCommand()
                cmd.CommandText = ToSqlite(sql)
                For Each p As KeyValuePair(Of String, Object) In parameters
                    cmd.Parameters.AddWithValue(p.Key, p.Value)
                Next
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    If reader.FieldCount > 0 Then
                        count = WriteResults(reader, reply)
                    Else
                        count = Math.Max(0, reader.RecordsAffected)
                    End If
                End Using
            End Using
        Catch ex As Exception When TypeOf ex Is SqliteException Or TypeOf ex Is InvalidOperationException
            Dim text As Byte() = Encoding.Unicode.GetBytes(ex.Message)
            Dim server As Byte() = Encoding.Unicode.GetBytes("OnPoint")
            ' Every failure is sent as error number 50000, state 1, class 16 with SQLite's
            ' message, so SqlException.Number never shows the number SQL Server would give for the
            ' same error.
            reply.Byte1(&HAA).Short2(14 + text.Length + server.Length).Int4(50000).Byte1(1).Byte1(16)
            reply.Short2(text.Length \ 2).Raw(text).Byte1(server.Length \ 2).Raw(server).Byte1(0).Int4(1)
            failed = True
        End Try
        Dim status As Integer = If(failed, 2, &H10)
        If Not rpc Then Return reply.Raw(Done(&HFD, status, command, count)).ToArray()
        reply.Raw(Done(&HFF, status Or 1, command, count))
        reply.Byte1(&H79).Int4(If(failed, 1, 0))
        Return reply.Raw(Done(&HFE, If(failed, 2, 0), 0, 0)).ToArray()
    End Function

    ''' <summary>
    ''' Column metadata then rows. A table column keeps its declared type; an expression is typed
    ''' by its values.
    ''' </summary>
    Private Function WriteResults(ByVal reader As SqliteDataReader, ByVal reply As Tokens) As Long
        Dim rows As New List(Of Object())
        While reader.Read()
            Dim row(reader.FieldCount - 1) As Object
            reader.GetValues(row)
            rows.Add(row)
        End While
        Dim schema As DataTable = reader.GetSchemaTable()
        Dim kinds(reader.FieldCount - 1) As SqlType
        reply.Byte1(&H81).Short2(reader.FieldCount)
        For i As Integer = 0 To reader.FieldCount - 1
            Dim info As DataRow = schema.Rows(i)
            Dim type As String = ""
            If Not IsDBNull(info("BaseColumnName")) AndAlso Not IsDBNull(info("BaseTableName")) Then
                type = DeclaredType(CStr(info("BaseTableName")), CStr(info("BaseColumnName")))
            End If
            kinds(i) = SqlType.Of(type, rows.Select(Function(row) row(i)))
            reply.Int4(0).Short2(1)
            kinds(i).WriteInfo(reply)
            Dim name As Byte() = Encoding.Unicode.GetBytes(reader.GetName(i))
            reply.Byte1(name.Length \ 2).Raw(name)
        Next
        For Each row As Object() In rows
            reply.Byte1(&HD1)
            For i As Integer = 0 To row.Length - 1
                kinds(i).WriteValue(reply, row(i))
            Next
        Next
        Return rows.Count
    End Function

    Private Function DeclaredType(ByVal table As String, ByVal column As String) As String
        Dim key As String = table & "." & column
        If Not declared.ContainsKey(key) Then
            Using cmd As SqliteCommand = db.CreateCommand()
                cmd.CommandText = "select name, type from pragma_table_info(@t)"
                cmd.Parameters.AddWithValue("@t", table)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        declared(table & "." & r.GetString(0)) = r.GetString(1)
                    End While
                End Using
            End Using
        End If
        Dim type As String = ""
        declared.TryGetValue(key, type)
        Return type
    End Function
End Class
