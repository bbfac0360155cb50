' Stand-in for SQL Server: one client connection, speaking TDS 7.4 (PRELOGIN without encryption,
' LOGIN7, SQL batches, sp_executesql calls, local transactions) and running its statements on
' PostgreSQL.

Class Session
    Private ReadOnly Client As Net.Sockets.TcpClient
    Private ReadOnly Stream As Net.Sockets.NetworkStream
    Private Pg As NpgsqlConnection
    Private Const PacketSize As Integer = 4096
    Private Const DoneMore As Short = &H1, DoneError As Short = &H2, DoneCount As Short = &H10

    Sub New(client As Net.Sockets.TcpClient)
        Me.Client = client
        Stream = client.GetStream()
    End Sub

    Sub Run()
        Try
            Do
                Dim type As Byte
                Dim message = ReadMessage(type)
                If message Is Nothing Then Exit Do
                Dim data = New BinaryReader(New MemoryStream(message), Encoding.Unicode)
                Select Case type
                    ' The prelogin answer always refuses encryption, which SQL Server can offer,
                    ' so a client that requires encryption can't connect here.
                    Case &H12 : Send(PreLoginAnswer())
                    Case &H10 : If Not Login(data) Then Exit Do
                    Case &H1
                        data.ReadBytes(data.ReadInt32() - 4)
                        Send(Execute(Encoding.Unicode.GetString(data.ReadBytes(message.Length - CInt(data.BaseStream.Position))), New Dictionary(Of String, Object), False))
                    Case &H3 : Send(Rpc(data))
                    Case &HE : Send(Transaction(data))
                    Case Else : Send(Done(&HFD, &H20, 0))
                End Select
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.WriteLine(ex)
        Finally
            Pg?.Dispose()
            Client.Close()
        End Try
    End Sub

    ' --- packets ---

    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim message = New MemoryStream()
        Do
            Dim header = ReadExact(8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            message.Write(ReadExact(header(2) * 256 + header(3) - 8))
            If (header(1) And 1) <> 0 Then Return message.ToArray()
        Loop
    End Function

    Private Function ReadExact(count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done = 0
        While done < count
            Dim n = Stream.Read(buffer, done, count - done)
            If n = 0 Then Return Nothing
            done += n
        End While
        Return buffer
    End Function

    Private Sub Send(payload As Byte())
        Dim offset = 0, packet As Byte = 1
        Do
            Dim size = Math.Min(PacketSize - 8, payload.Length - offset)
            Dim last = offset + size >= payload.Length
            Dim length = size + 8
            Stream.Write({4, If(last, 1, 0), CByte(length >> 8), CByte(length And 255), 0, 0, packet, 0}, 0, 8)
            Stream.Write(payload, offset, size)
            offset += size
            packet = CByte((packet + 1) And 255)
            If last Then Exit Do
        Loop
    End Sub

    ' --- login ---

    Private Shared Function PreLoginAnswer() As Byte()
        ' VERSION at 16 (6 bytes), ENCRYPTION at 22 (1 byte: not supported), MARS at 23 (off).
        Return {0, 0, 16, 0, 6, 1, 0, 22, 0, 1, 4, 0, 23, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2, 0}
    End Function

    Private Function Login(data As BinaryReader) As Boolean
        Dim user = LoginText(data, 40), database = LoginText(data, 68)
        Dim pgName = database.ToLowerInvariant()
        ' The password travels with each byte's nibbles swapped and then XORed with A5.
        data.BaseStream.Position = 44
        Dim at As Integer = data.ReadUInt16(), length As Integer = data.ReadUInt16()
        Dim secret = New ArraySegment(Of Byte)(CType(data.BaseStream, MemoryStream).ToArray(), at, length * 2).ToArray()
        For k = 0 To secret.Length - 1
            Dim b = secret(k) Xor &HA5
            secret(k) = CByte(((b << 4) Or (b >> 4)) And 255)
        Next
        Dim answer = New Answer()
        Try
            Dim builder = New NpgsqlConnectionStringBuilder With {.Host = "127.0.0.1", .Username = user, .Password = Encoding.Unicode.GetString(secret), .Database = "postgres"}
            SyncLock CreateLock
                Using admin = New NpgsqlConnection(builder.ConnectionString)
                    admin.Open()
                    builder.Database = pgName
                    Dim exists = New NpgsqlCommand("SELECT 1 FROM pg_database WHERE datname = @name", admin)
                    exists.Parameters.AddWithValue("name", pgName)
                    ' A database that doesn't exist yet is made here from its schema file, where
                    ' SQL Server would refuse the login with error 4060.
                    If exists.ExecuteScalar() Is Nothing Then
                        Call New NpgsqlCommand("CREATE DATABASE " & pgName, admin).ExecuteNonQuery()
                        Using created = New NpgsqlConnection(builder.ConnectionString)
                            created.Open()
                            Dim schema = Translate(IO.File.ReadAllText(Path.Combine(SchemaFolder, database & ".sql")), New List(Of String))
                            Call New NpgsqlCommand(schema, created).ExecuteNonQuery()
                        End Using
                    End If
                End Using
            End SyncLock
            Pg = New NpgsqlConnection(builder.ConnectionString)
            Pg.Open()
        Catch ex As Exception
            ' The message carries the text of the PostgreSQL or file exception, where SQL Server's
            ' login failure message names no cause.
            answer.Error(18456, "Login failed for user '" & user & "': " & ex.Message)
            answer.Write(Done(&HFD, DoneError, 0))
            Send(answer.ToArray())
            Return False
        End Try
        answer.EnvChange(1, database)
        answer.EnvChange(4, PacketSize.ToString())
        ' The default collation (Latin1, case-insensitive), as SqlClient needs one for its parameters.
        answer.Write({&HE3, 8, 0, 7, 5, 9, 4, &HD0, 0, &H34, 0})
        Dim name = "SQL Server stand-in"
        answer.Write(CByte(&HAD))
        answer.Write(CShort(10 + name.Length * 2))
        answer.Write({1, &H74, 0, 0, 4})
        answer.BVarChar(name)
        answer.Write({15, 0, 7, &HD0})
        answer.Write(Done(&HFD, 0, 0))
        Send(answer.ToArray())
        Return True
    End Function

    Private Shared Function LoginText(data As BinaryReader, offsetAt As Integer) As String
        data.BaseStream.Position = offsetAt
        Dim at As Integer = data.ReadUInt16(), length As Integer = data.ReadUInt16()
        data.BaseStream.Position = at
        Return New String(data.ReadChars(length))
    End Function

    ' --- statements ---

    Private Function Rpc(data As BinaryReader) As Byte()
        data.ReadBytes(data.ReadInt32() - 4)
        Dim nameLength = data.ReadUInt16()
        Dim procedure = If(nameLength = &HFFFF, CStr(data.ReadUInt16()), New String(data.ReadChars(nameLength)))
        data.ReadUInt16()
        Dim values = New List(Of Object), names = New List(Of String)
        While data.BaseStream.Position < data.BaseStream.Length
            names.Add(New String(data.ReadChars(data.ReadByte())).TrimStart("@"c).ToLowerInvariant())
            data.ReadByte()
            values.Add(ReadValue(data))
        End While
        Dim answer = New Answer()
        ' Only sp_executesql runs here, by name or as procedure ID 10, and any other procedure
        ' gets error 2812, which SQL Server gives only for procedures that don't exist.
        If procedure <> "10" AndAlso Not procedure.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            answer.Error(2812, "Could not find stored procedure '" & procedure & "'.")
            answer.Write(Done(&HFE, DoneError, 0))
            Return answer.ToArray()
        End If
        Dim parameters = New Dictionary(Of String, Object)
        For k = 2 To names.Count - 1
            parameters(names(k)) = values(k)
        Next
        Return Execute(CStr(values(0)), parameters, True)
    End Function

    ''' <summary>A transaction manager request: begin, commit or roll back the local transaction,
    ''' answered with the ENVCHANGE that SqlClient waits for.</summary>
    Private Function Transaction(data As BinaryReader) As Byte()
        data.ReadBytes(data.ReadInt32() - 4)
        Dim request = data.ReadUInt16()
        Dim answer = New Answer(), status As Short = 0
        Try
            ' The transaction descriptor is always 1, where SQL Server gives each transaction its
            ' own.
            Dim begun = request = 5, descriptor = BitConverter.GetBytes(1L)
            Call New NpgsqlCommand(If(begun, "BEGIN", If(request = 7, "COMMIT", "ROLLBACK")), Pg).ExecuteNonQuery()
            ' ENVCHANGE 8 (begun) has the descriptor as its new value, 9 (committed) and 10 (rolled
            ' back) as their old one.
            answer.Write({&HE3, 11, 0, CByte(If(begun, 8, If(request = 7, 9, 10))), CByte(If(begun, 8, 0))})
            If begun Then answer.Write(descriptor)
            answer.Write(CByte(If(begun, 0, 8)))
            If Not begun Then answer.Write(descriptor)
        Catch ex As Exception
            answer.Error(50000, If(TryCast(ex, Npgsql.PostgresException)?.MessageText, ex.Message))
            status = DoneError
        End Try
        answer.Write(Done(&HFD, status, 0))
        Return answer.ToArray()
    End Function

    ''' <summary>Reads one parameter's TYPE_INFO and value: the types that SqlClient sends for
    ''' String, Integer, Boolean, Double and DateTime values.</summary>
    Private Shared Function ReadValue(data As BinaryReader) As Object
        Dim type = data.ReadByte()
        Select Case type
            Case &HE7, &HEF, &HA7, &HAF
                Dim maxLength = data.ReadUInt16()
                data.ReadBytes(5)
                Dim bytes As Byte()
                If maxLength = &HFFFF Then
                    If data.ReadUInt64() = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
                    Dim chunks = New MemoryStream()
                    Do
                        Dim chunk = data.ReadInt32()
                        If chunk = 0 Then Exit Do
                        chunks.Write(data.ReadBytes(chunk))
                    Loop
                    bytes = chunks.ToArray()
                Else
                    Dim length = data.ReadUInt16()
                    If length = &HFFFF Then Return Nothing
                    bytes = data.ReadBytes(length)
                End If
                Return If(type = &HE7 OrElse type = &HEF, Encoding.Unicode.GetString(bytes), Encoding.Latin1.GetString(bytes))
            Case &H26, &H68, &H6D, &H6F
                data.ReadByte()
                Dim length = data.ReadByte()
                If length = 0 Then Return Nothing
                Dim bytes = data.ReadBytes(length)
                Select Case type
                    Case &H68 : Return bytes(0) <> 0
                    Case &H6D : Return If(length = 4, CDbl(BitConverter.ToSingle(bytes)), BitConverter.ToDouble(bytes))
                    Case &H6F
                        If length = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(bytes)).AddMinutes(BitConverter.ToUInt16(bytes, 2))
                        Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(bytes)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(bytes, 4) * 10 / 3.0))
                End Select
                Select Case length
                    Case 1 : Return CInt(bytes(0))
                    Case 2 : Return CInt(BitConverter.ToInt16(bytes))
                    Case 4 : Return BitConverter.ToInt32(bytes)
                    Case Else : Return BitConverter.ToInt64(bytes)
                End Select
        End Select
        ' Other parameter types end the whole session here, as the exception reaches Run and
        ' closes the connection, while SQL Server accepts them.
        Throw New NotSupportedException("parameter type 0x" & type.ToString("X2"))
    End Function

    ''' <summary>Runs one T-SQL batch on PostgreSQL and answers with its result sets and row counts,
    ''' or with PostgreSQL's error as an SQL Server error.</summary>
    Private Function Execute(sql As String, parameters As Dictionary(Of String, Object), rpc As Boolean) As Byte()
        Dim answer = New Answer()
        Dim inner As Byte = If(rpc, &HFF, &HFD)
        Try
            Dim order = New List(Of String)
            Using command = New NpgsqlCommand(Translate(sql, order), Pg)
                For Each name In order
                    Dim value = parameters(name)
                    Dim parameter = New NpgsqlParameter With {.Value = If(value, DBNull.Value)}
                    ' Text goes untyped, so that PostgreSQL converts it to the column's type, as
                    ' SQL Server converts an nvarchar parameter.
                    If value Is Nothing OrElse TypeOf value Is String Then parameter.NpgsqlDbType = NpgsqlTypes.NpgsqlDbType.Unknown
                    If TypeOf value Is DateTime Then parameter.NpgsqlDbType = NpgsqlTypes.NpgsqlDbType.Timestamp
                    command.Parameters.Add(parameter)
                Next
                Using reader = command.ExecuteReader()
                    Dim more = True
                    While more
                        Dim count As Long = 0
                        If reader.FieldCount > 0 Then
                            answer.Columns(reader)
                            While reader.Read()
                                answer.Row(reader)
                                count += 1
                            End While
                        End If
                        Dim rows = reader.FieldCount > 0
                        more = reader.NextResult()
                        If Not rows Then count = Math.Max(reader.RecordsAffected, 0)
                        answer.Write(Done(inner, CShort(DoneCount Or If(more Or rpc, DoneMore, 0)), count, rows))
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' On an error, the result sets and counts already written are dropped and the error
            ' number is always 50000, unlike SQL Server, which sends the results that came before
            ' the error and its own error number.
            answer = New Answer()
            answer.Error(50000, If(TryCast(ex, Npgsql.PostgresException)?.MessageText, ex.Message))
            answer.Write(Done(inner, DoneError, 0))
        End Try
        If rpc Then
            answer.Write({&H79, 0, 0, 0, 0})
            answer.Write(Done(&HFE, 0, 0))
        End If
        Return answer.ToArray()
    End Function

    ''' <summary>DONE, DONEPROC or DONEINPROC; SqlClient takes the count as rows affected unless
    ''' the statement was a SELECT.</summary>
    Private Shared Function Done(token As Byte, status As Short, count As Long, Optional selected As Boolean = False) As Byte()
        Dim bytes = New List(Of Byte) From {token}
        bytes.AddRange(BitConverter.GetBytes(status))
        bytes.AddRange({CByte(If(selected, &HC1, 0)), CByte(0)})
        bytes.AddRange(BitConverter.GetBytes(count))
        Return bytes.ToArray()
    End Function

    ''' <summary>Turns the T-SQL of the program and its schema into PostgreSQL: [names], three-part
    ''' names, LEN, the schema's types, GO, and @parameters as $1, $2 ... in the order of
    ''' <paramref name="order"/>.</summary>
    Friend Shared Function Translate(sql As String, order As List(Of String)) As String
        Return Regex.Replace(sql, "(?<text>'(?:[^']|'')*')|(?:\[?\w+\]?\.)?\[?dbo\]?\.|\[(?<name>\w+)\]|@(?<parameter>\w+)|(?<len>\bLEN)(?=\s*\()|(?<nvarchar>\bNVARCHAR\b)|(?<datetime>\bDATETIME\b)|(?<identity>\bIDENTITY\s*\(\s*1\s*,\s*1\s*\))|(?<go>^[ \t]*GO[ \t]*$)",
            Function(m)
                If m.Groups("text").Success Then Return m.Value
                If m.Groups("name").Success Then Return m.Groups("name").Value
                If m.Groups("parameter").Success Then
                    Dim name = m.Groups("parameter").Value.ToLowerInvariant()
                    If Not order.Contains(name) Then order.Add(name)
                    Return "$" & (order.IndexOf(name) + 1)
                End If
                If m.Groups("len").Success Then Return "LENGTH"
                If m.Groups("nvarchar").Success Then Return "VARCHAR"
                If m.Groups("datetime").Success Then Return "TIMESTAMP(3)"
                If m.Groups("identity").Success Then Return "GENERATED BY DEFAULT AS IDENTITY"
                If m.Groups("go").Success Then Return ";"
                Return ""
            End Function, RegexOptions.IgnoreCase Or RegexOptions.Multiline)
    End Function
End Class
