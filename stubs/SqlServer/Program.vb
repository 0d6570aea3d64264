' SQL Server stand-in (stub): no SQL Server can be had where the dialog is tried and tested.
' It listens on 127.0.0.1 at the port given first on its command line and speaks the part of the
' TDS protocol that SqlClient uses to log in and run a parameterized command (sp_executesql).
' The SQL text and the parameter values go on to an in-memory SQLite database, which does the
' work; the .sql files named after the port are run into it at start (the schema, then data).
'   dotnet run --project stubs/SqlServer -- PORT src/M_02_ITEM.sql stubs/SqlServer/sample_data.sql
Module Program

    Private ReadOnly Collation As Byte() = {&H11, &H4, &HD0, 0, 0}
    Private ReadOnly ServerName As Byte() = Encoding.Unicode.GetBytes("SqlServerStub")
    Private m_Db As SqliteConnection

    Sub Main(ByVal args() As String)

        m_Db = New SqliteConnection("Data Source=:memory:")
        m_Db.Open()
        For Each strFile In args.Skip(1)
            Using cmd = m_Db.CreateCommand()
                cmd.CommandText = File.ReadAllText(strFile)
                cmd.ExecuteNonQuery()
            End Using
        Next
        '
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1," & args(0))
        Do
            Dim client = listener.AcceptTcpClient()
            Dim th As New Threading.Thread(Sub() Serve(client))
            th.IsBackground = True
            th.Start()
        Loop

    End Sub

    ' One connection: PRELOGIN, LOGIN7, then RPC requests until the client closes the socket.
    Private Sub Serve(ByVal client As TcpClient)

        Using client
            Dim stream = client.GetStream()
            Dim bytType As Byte
            Try
                Do
                    Dim msg As Byte() = ReadMessage(stream, bytType)
                    Select Case bytType
                        Case &H12
                            Send(stream, New Byte() {0, 0, &H1A, 0, 6, 1, 0, &H20, 0, 1, 2, 0, &H21, 0, 1, 3, 0, &H22, 0, 0,
                                                     4, 0, &H22, 0, 1, &HFF, &HF, 0, 7, &HD0, 0, 0, 2, 0, 0})
                        Case &H10
                            Send(stream, LoginReply())
                        Case &H3
                            Send(stream, Execute(msg))
                    End Select
                Loop
            Catch ex As IOException
                ' the client closed the connection
            End Try
        End Using

    End Sub

    ' Reads packets up to the one whose status has the end-of-message bit.
    Private Function ReadMessage(ByVal stream As Stream, ByRef bytType As Byte) As Byte()

        Dim msg As New MemoryStream
        Dim header(7) As Byte
        Do
            stream.ReadExactly(header)
            bytType = header(0)
            Dim body((header(2) * 256 + header(3)) - 9) As Byte
            stream.ReadExactly(body)
            msg.Write(body)
        Loop Until (header(1) And 1) = 1
        Return msg.ToArray()

    End Function

    ' Writes a reply as tabular-result packets of at most 4096 bytes.
    Private Sub Send(ByVal stream As Stream, ByVal payload As Byte())

        Dim intPos As Integer = 0
        Do
            Dim intLen As Integer = Math.Min(4088, payload.Length - intPos)
            Dim bytStatus As Byte = If(intPos + intLen = payload.Length, 1, 0)
            stream.Write(New Byte() {4, bytStatus, CByte((intLen + 8) \ 256), CByte((intLen + 8) Mod 256), 0, 0, 1, 0})
            stream.Write(payload, intPos, intLen)
            intPos += intLen
        Loop While intPos < payload.Length

    End Sub

    Private Function LoginReply() As Byte()

        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        w.Write(New Byte() {&HE3, 8, 0, 7, 5}) : w.Write(Collation) : w.Write(CByte(0))   ' ENVCHANGE collation
        w.Write(CByte(&HAD)) : w.Write(CShort(10 + ServerName.Length))                   ' LOGINACK
        w.Write(New Byte() {1, &H74, 0, 0, 4, CByte(ServerName.Length \ 2)}) : w.Write(ServerName)
        w.Write(New Byte() {1, 0, 0, 0})
        WriteDone(w, 0, 0, 0)
        Return ms.ToArray()

    End Function

    ' An sp_executesql request: the statement, the parameter definitions, then the named values.
    Private Function Execute(ByVal msg As Byte()) As Byte()

        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        Try
            Dim r As New BinaryReader(New MemoryStream(msg))
            r.ReadBytes(r.ReadInt32() - 4)                                   ' ALL_HEADERS
            r.ReadBytes(6)                                                   ' FFFF, procedure id, options
            Dim values As New List(Of KeyValuePair(Of String, Object))
            While r.BaseStream.Position < msg.Length
                Dim strName = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
                r.ReadByte()                                                 ' status
                If r.ReadByte() <> &HE7 Then Throw New NotSupportedException("only nvarchar parameters are served")
                r.ReadBytes(7)                                               ' max length, collation
                Dim intLen As Integer = r.ReadUInt16()
                values.Add(New KeyValuePair(Of String, Object)(strName,
                           If(intLen = &HFFFF, CObj(DBNull.Value), Encoding.Unicode.GetString(r.ReadBytes(intLen)))))
            End While
            '
            Using cmd = m_Db.CreateCommand()
                ' T-SQL's IsNull( is SQLite's IFNULL(; string literals stay as they are.
                cmd.CommandText = Regex.Replace(CStr(values(0).Value), "'(?:[^']|'')*'|(?<![\w@#$])IsNull(?=\s*\()",
                                                Function(m) If(m.Value.StartsWith("'"), m.Value, "IFNULL"), RegexOptions.IgnoreCase)
                For Each p In values.Skip(2)
                    cmd.Parameters.AddWithValue(p.Key, p.Value)
                Next
                SyncLock m_Db
                    Using rd = cmd.ExecuteReader()
                        WriteResult(w, rd)
                    End Using
                End SyncLock
            End Using
        Catch ex As Exception
            ms.SetLength(0)
            Dim text = Encoding.Unicode.GetBytes(ex.Message)
            w.Write(CByte(&HAA)) : w.Write(CShort(15 + text.Length + ServerName.Length))      ' ERROR
            w.Write(50000) : w.Write(New Byte() {1, 16}) : w.Write(CShort(text.Length \ 2)) : w.Write(text)
            w.Write(CByte(ServerName.Length \ 2)) : w.Write(ServerName) : w.Write(CByte(0)) : w.Write(0)
            WriteDone(w, 2, 0, 0)
        End Try
        Return ms.ToArray()

    End Function

    ' Columns whose values are all integers (or NULL) go as INTN, the others as NVARCHAR text.
    Private Sub WriteResult(ByVal w As BinaryWriter, ByVal rd As SqliteDataReader)

        Dim rows As New List(Of Object())
        While rd.Read()
            Dim row(rd.FieldCount - 1) As Object
            rd.GetValues(row)
            rows.Add(row)
        End While
        If rd.FieldCount = 0 Then
            WriteDone(w, &H10, 0, Math.Max(rd.RecordsAffected, 0))
            Exit Sub
        End If
        Dim isInt(rd.FieldCount - 1) As Boolean
        w.Write(CByte(&H81)) : w.Write(CShort(rd.FieldCount))                            ' COLMETADATA
        For i = 0 To rd.FieldCount - 1
            Dim col = i
            isInt(i) = rows.All(Function(row) TypeOf row(col) Is Long OrElse row(col) Is DBNull.Value)
            w.Write(0) : w.Write(CShort(1))
            If isInt(i) Then w.Write(New Byte() {&H26, 8}) Else w.Write(New Byte() {&HE7, &H40, &H1F}) : w.Write(Collation)
            w.Write(CByte(rd.GetName(i).Length)) : w.Write(Encoding.Unicode.GetBytes(rd.GetName(i)))
        Next
        For Each row In rows
            w.Write(CByte(&HD1))                                                           ' ROW
            For i = 0 To row.Length - 1
                If isInt(i) Then
                    If row(i) Is DBNull.Value Then w.Write(CByte(0)) Else w.Write(CByte(8)) : w.Write(CLng(row(i)))
                ElseIf row(i) Is DBNull.Value Then
                    w.Write(CUShort(&HFFFF))
                Else
                    Dim text = Encoding.Unicode.GetBytes(Convert.ToString(row(i), Globalization.CultureInfo.InvariantCulture))
                    w.Write(CUShort(text.Length)) : w.Write(text)
                End If
            Next
        Next
        WriteDone(w, &H10, &HC1, rows.Count)

    End Sub

    Private Sub WriteDone(ByVal w As BinaryWriter, ByVal intStatus As Short, ByVal intCmd As Short, ByVal lngCount As Long)

        w.Write(CByte(&HFD)) : w.Write(intStatus) : w.Write(intCmd) : w.Write(lngCount)

    End Sub

End Module
