' Stand-in for SQL Server: listens on localhost:1433 and speaks as much TDS as Mono's SqlClient
' needs for this program (PRELOGIN without encryption, LOGIN7 with its Windows sign-in token taken
' as given, SQL batches, RPC sp_executesql with nvarchar parameters, attention). Each statement
' runs in SQLite, and what SQLite computed goes back as rows, row counts or errors.
' Usage: SqlServer DATABASE-FILE SCHEMA.sql (the schema is loaded when the file does not exist).
Module Program
    ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34}
    Dim db As SqliteConnection

    Sub Main(args As String())
        Dim nueva = Not File.Exists(args(0))
        db = New SqliteConnection("Foreign Keys=True;Data Source=" & args(0))
        db.Open()
        If nueva Then
            Using cmd = db.CreateCommand()
                ' SQLite's rowid column stands for SQL Server's identity column.
                cmd.CommandText = Regex.Replace(File.ReadAllText(args(1)), "\bint\s+identity\s*\(\s*\d+\s*,\s*\d+\s*\)", "integer", RegexOptions.IgnoreCase)
                cmd.ExecuteNonQuery()
            End Using
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, 1433)
        listener.Start()
        Do
            Dim client = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Serve(client))
            t.IsBackground = True
            t.Start()
        Loop
    End Sub

    Sub Serve(client As TcpClient)
        Using client
            Dim s = client.GetStream()
            Try
                Do
                    Dim type As Byte
                    Dim m = ReadMessage(s, type)
                    If m Is Nothing Then Exit Do
                    Select Case type
                        Case &H12 ' PRELOGIN: version 15.0.2000, encryption not supported, no instance, no MARS
                            Send(s, {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2, 0, 0})
                        Case &H10 ' LOGIN7
                            ' Every login is accepted, and the reply always reports a switch to
                            ' Ferretero from master, whatever database the login asked for; SQL
                            ' Server checks the login and opens the database it names.
                            Send(s, LoginReply())
                        Case 1 ' SQL batch, after ALL_HEADERS
                            Dim p = BitConverter.ToInt32(m, 0)
                            Send(s, Execute(Encoding.Unicode.GetString(m, p, m.Length - p), New Dictionary(Of String, Object), False))
                        Case 3 ' RPC
                            Send(s, Rpc(m))
                        Case 6 ' attention
                            Dim w = Writer()
                            Done(w, &HFD, &H20, 0, 0)
                            Send(s, Bytes(w))
                    End Select
                Loop
            Catch ex As IOException
            End Try
        End Using
    End Sub

    Function ReadMessage(s As Stream, ByRef type As Byte) As Byte()
        Dim m As New MemoryStream
        Dim head(7) As Byte
        Do
            If s.ReadAtLeast(head, 8, False) < 8 Then Return Nothing
            type = head(0)
            Dim body(head(2) * 256 + head(3) - 9) As Byte
            If s.ReadAtLeast(body, body.Length, False) < body.Length Then Return Nothing
            m.Write(body, 0, body.Length)
        Loop Until (head(1) And 1) = 1
        Return m.ToArray()
    End Function

    ' Writes a tabular-result message in packets of at most 4096 bytes.
    Sub Send(s As Stream, payload As Byte())
        Dim id = 1
        Dim at = 0
        Do
            Dim n = Math.Min(4088, payload.Length - at)
            Dim last = at + n = payload.Length
            s.Write({4, If(last, 1, 0), (n + 8) >> 8, (n + 8) And 255, 0, 0, id And 255, 0}.Select(Function(b) CByte(b)).ToArray())
            s.Write(payload, at, n)
            at += n
            id += 1
        Loop Until at = payload.Length
        s.Flush()
    End Sub

    Function LoginReply() As Byte()
        Dim w = Writer()
        Token(w, &HE3, (New Byte() {1}).Concat(BVarChar("Ferretero")).Concat(BVarChar("master")).ToArray())
        Token(w, &HE3, (New Byte() {7, 5}).Concat(Collation).Concat({0}).ToArray())
        ' LOGINACK: SQL interface, TDS 7.4, server name and version
        Token(w, &HAD, (New Byte() {1, &H74, 0, 0, 4}).Concat(BVarChar("SQL Server")).Concat({15, 0, 7, &HD0}).ToArray())
        Done(w, &HFD, 0, 0, 0)
        Return Bytes(w)
    End Function

    ' sp_executesql: the statement, its parameter declarations, then the named values.
    Function Rpc(m As Byte()) As Byte()
        Dim p = BitConverter.ToInt32(m, 0) + 6
        Dim values As New List(Of Object)
        Dim args As New Dictionary(Of String, Object)
        While p < m.Length
            Dim name = Encoding.Unicode.GetString(m, p + 1, m(p) * 2)
            p += 1 + m(p) * 2 + 1 ' name, status
            Dim value As Object = DBNull.Value
            If m(p) = &H26 Then ' INTN: type, size, then the value's size and bytes
                If m(p + 2) = 4 Then value = BitConverter.ToInt32(m, p + 3)
                p += 3 + m(p + 2)
            Else ' NVARCHAR: type info, then the value's size and bytes
                Dim n = BitConverter.ToUInt16(m, p + 8)
                p += 10
                If n <> &HFFFF Then
                    value = Encoding.Unicode.GetString(m, p, n)
                    p += n
                End If
            End If
            values.Add(value)
            If values.Count > 2 Then args(name) = value
        End While
        Return Execute(values(0), args, True)
    End Function

    Function Execute(sql As String, args As Dictionary(Of String, Object), rpc As Boolean) As Byte()
        Dim w = Writer()
        SyncLock db
            Try
                Using cmd = db.CreateCommand()
                    cmd.CommandText = FillColumns(sql)
                    For Each a In args
                        cmd.Parameters.AddWithValue(a.Key, a.Value)
                    Next
                    Using r = cmd.ExecuteReader()
                        Do
                            If r.FieldCount > 0 Then WriteRows(w, r, rpc)
                        Loop While r.NextResult()
                        Done(w, If(rpc, &HFE, &HFD), If(r.RecordsAffected >= 0, &H10, 0), 0, Math.Max(r.RecordsAffected, 0))
                    End Using
                End Using
            Catch ex As Exception
                ' Errors carry SQLite's error code, or 50000 for any other exception, with state 1
                ' and severity 16, not the numbers SQL Server would raise for the same fault;
                ' SqlClient still turns them into a SqlException.
                Dim number = If(TryCast(ex, SqliteException)?.SqliteErrorCode, 50000)
                Dim text = Encoding.Unicode.GetBytes(ex.Message)
                Token(w, &HAA, BitConverter.GetBytes(number).Concat({1, 16}).Concat(BitConverter.GetBytes(CUShort(ex.Message.Length))).Concat(text) _
                    .Concat(BVarChar("localhost")).Concat({0, 1, 0, 0, 0}).ToArray())
                Done(w, If(rpc, &HFE, &HFD), 2, 0, 0)
            End Try
        End SyncLock
        Return Bytes(w)
    End Function

    ' Like SQL Server, an INSERT without a column list fills the columns other than the identity.
    Function FillColumns(sql As String) As String
        Dim m = Regex.Match(sql, "^\s*insert\s+into\s+(\w+)\s+(?=values)", RegexOptions.IgnoreCase)
        If Not m.Success Then Return sql
        Dim columns As New List(Of String)
        Using cmd = db.CreateCommand()
            cmd.CommandText = "select name from pragma_table_info(@t) where not (pk = 1 and type like 'integer')"
            cmd.Parameters.AddWithValue("@t", m.Groups(1).Value)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    columns.Add(r.GetString(0))
                End While
            End Using
        End Using
        If columns.Count = 0 Then Return sql
        Return m.Value & "(" & String.Join(",", columns) & ") " & sql.Substring(m.Length)
    End Function

    ' Each column is sent as bigint, float or nvarchar, whichever holds all of its values.
    Sub WriteRows(w As BinaryWriter, r As SqliteDataReader, rpc As Boolean)
        Dim rows As New List(Of Object())
        Dim kinds(r.FieldCount - 1) As Integer
        While r.Read()
            Dim v(r.FieldCount - 1) As Object
            r.GetValues(v)
            rows.Add(v)
            For i = 0 To v.Length - 1
                ' A column whose values are all NULL, or any column of a result with no rows,
                ' stays at kind 0 and is sent as nvarchar whatever its declared type, where SQL
                ' Server sends the column's own type.
                kinds(i) = Math.Max(kinds(i), If(TypeOf v(i) Is DBNull, 0, If(TypeOf v(i) Is Long, 1, If(TypeOf v(i) Is Double, 2, 3))))
            Next
        End While
        w.Write(CByte(&H81))
        w.Write(CUShort(kinds.Length))
        For i = 0 To kinds.Length - 1
            w.Write(0)
            w.Write(CUShort(1))
            Select Case kinds(i)
                Case 1 : w.Write(New Byte() {&H26, 8})
                Case 2 : w.Write(New Byte() {&H6D, 8})
                Case Else
                    w.Write(CByte(&HE7))
                    w.Write(CUShort(8000))
                    w.Write(Collation)
            End Select
            w.Write(BVarChar(r.GetName(i)))
        Next
        For Each v In rows
            w.Write(CByte(&HD1))
            For i = 0 To v.Length - 1
                If TypeOf v(i) Is DBNull Then
                    If kinds(i) = 1 Or kinds(i) = 2 Then w.Write(CByte(0)) Else w.Write(CUShort(&HFFFF))
                ElseIf kinds(i) = 1 Then
                    w.Write(CByte(8))
                    w.Write(CLng(v(i)))
                ElseIf kinds(i) = 2 Then
                    w.Write(CByte(8))
                    w.Write(CDbl(v(i)))
                Else
                    Dim b = Encoding.Unicode.GetBytes(v(i).ToString())
                    w.Write(CUShort(b.Length))
                    w.Write(b)
                End If
            Next
        Next
        Done(w, If(rpc, &HFF, &HFD), &H11, &HC1, rows.Count)
    End Sub

    Sub Done(w As BinaryWriter, token As Byte, status As Integer, command As Integer, count As Long)
        w.Write(token)
        w.Write(CUShort(status))
        w.Write(CUShort(command))
        w.Write(count)
    End Sub

    Sub Token(w As BinaryWriter, type As Byte, body As Byte())
        w.Write(type)
        w.Write(CUShort(body.Length))
        w.Write(body)
    End Sub

    Function BVarChar(text As String) As Byte()
        Return {CByte(text.Length)}.Concat(Encoding.Unicode.GetBytes(text)).ToArray()
    End Function

    Function Writer() As BinaryWriter
        Return New BinaryWriter(New MemoryStream)
    End Function

    Function Bytes(w As BinaryWriter) As Byte()
        Return CType(w.BaseStream, MemoryStream).ToArray()
    End Function
End Module
