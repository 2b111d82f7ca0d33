' Stand-in for Microsoft SQL Server for ISA Stats on machines without one: speaks TDS on 127.0.0.1 and keeps each database in a SQLite file.
' Session.vb: one client connection: packets, login, SQL batches, sp_executesql calls, result sets.
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Public Class Session
    Private Const DoneMore As Integer = &H1, DoneError As Integer = &H2, DoneCount As Integer = &H10, DoneAttention As Integer = &H20
    Private Shared ReadOnly DateRx As New Regex("^\d{4}-\d{2}-\d{2}[ T]\d{2}:\d{2}(:\d{2}(\.\d{1,7})?)?$")
    Private Shared ReadOnly GuidRx As New Regex("^[0-9A-Fa-f]{8}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{12}$")
    Private Shared ReadOnly PlainNameRx As New Regex("^[A-Za-z_]\w*$")

    Private ReadOnly client As TcpClient
    Private ReadOnly store As DatabaseStore
    Private stream As NetworkStream
    Private packetSize As Integer = 4096
    Private packetId As Integer = 1
    Private loginDatabase As String
    Private currentDatabase As String
    Private db As SqliteConnection

    ''' <summary>DONE token still to be written: its MORE bit depends on whether anything follows.</summary>
    Private Class DoneInfo
        Public Status, CurCmd As Integer
        Public Count As Long
        Public Sub New(status As Integer, curCmd As Integer, count As Long)
            Me.Status = status : Me.CurCmd = curCmd : Me.Count = count
        End Sub
    End Class

    Public Sub New(client As TcpClient, store As DatabaseStore)
        Me.client = client
        Me.store = store
    End Sub

    Public Sub Run()
        Try
            stream = client.GetStream()
            Do
                Dim type, status As Byte
                Dim data = ReadMessage(type, status)
                If data Is Nothing Then Exit Do
                Select Case type
                    Case &H12 ' PRELOGIN
                        Send(PreloginResponse())
                    Case &H10 ' LOGIN7
                        If Not Login(data) Then Exit Do
                    Case 1, 3 ' SQL batch, RPC
                        If db Is Nothing Then Exit Do ' not logged in
                        ' On a reset-connection request this only returns to the login database.
                        ' SQL Server also discards the session's temporary tables and SET options.
                        If (status And &H18) <> 0 AndAlso currentDatabase <> loginDatabase Then SwitchTo(loginDatabase)
                        If type = 1 Then HandleBatch(data) Else HandleRpc(data)
                    Case 6 ' attention: the request already ran to its end
                        Dim ms As New MemoryStream()
                        WriteDone(New BinaryWriter(ms), &HFD, DoneAttention, 0, 0)
                        Send(ms.ToArray())
                    Case Else
                        SendError(50000, "Unsupported request type " & type & ".")
                End Select
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        Catch ex As Exception
            Console.Error.WriteLine("connection dropped: " & ex.ToString())
        Finally
            If db IsNot Nothing Then db.Dispose()
            client.Close()
        End Try
    End Sub

    Private Function ReadExact(count As Integer) As Byte()
        Dim buf(count - 1) As Byte
        Dim got = 0
        While got < count
            Dim n = stream.Read(buf, got, count - got)
            If n <= 0 Then Return Nothing
            got += n
        End While
        Return buf
    End Function

    ''' <summary>Reads packets up to the end of one message; Nothing when the client has gone.</summary>
    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim data As New MemoryStream()
        Dim first = True
        Do
            Dim hdr = ReadExact(8)
            If hdr Is Nothing Then Return Nothing
            If first Then type = hdr(0) : status = hdr(1) : first = False
            Dim length = hdr(2) * 256 + hdr(3)
            If length < 8 Then Return Nothing
            Dim body = ReadExact(length - 8)
            If body Is Nothing Then Return Nothing
            data.Write(body)
            If (hdr(1) And 1) <> 0 Then Return data.ToArray()
        Loop
    End Function

    ''' <summary>Sends a tabular-result message, cut into packets of the agreed size.</summary>
    Private Sub Send(payload As Byte())
        Dim offset = 0
        Do
            Dim n = Math.Min(packetSize - 8, payload.Length - offset)
            Dim last = offset + n >= payload.Length
            Dim packet(n + 7) As Byte
            packet(0) = 4
            packet(1) = CByte(If(last, 1, 0))
            packet(2) = CByte((n + 8) >> 8)
            packet(3) = CByte((n + 8) And &HFF)
            packet(6) = CByte(packetId)
            packetId = (packetId + 1) And &HFF
            Array.Copy(payload, offset, packet, 8, n)
            stream.Write(packet, 0, packet.Length)
            offset += n
            If last Then Exit Do
        Loop
    End Sub

    Private Sub SendError(number As Integer, message As String)
        Dim ms As New MemoryStream()
        Dim w As New BinaryWriter(ms)
        WriteError(w, number, message, 16)
        WriteDone(w, &HFD, DoneError, 0, 0)
        Send(ms.ToArray())
    End Sub

    ''' <summary>
    ''' Only the database name and requested packet size are read from LOGIN7. The user name and
    ''' password are never checked, whereas SQL Server rejects a login whose credentials do not
    ''' match.
    ''' </summary>
    Private Function Login(p As Byte()) As Boolean
        Dim requested = BitConverter.ToInt32(p, 8)
        Dim ib = BitConverter.ToUInt16(p, 68), cch = BitConverter.ToUInt16(p, 70)
        Dim name = Encoding.Unicode.GetString(p, ib, cch * 2)
        If name = "" Then name = "master"
        Dim found = store.Find(name)
        Try
            If found IsNot Nothing Then SwitchTo(found)
        Catch ex As SqliteException
            found = Nothing
        End Try
        If found Is Nothing Then
            SendError(4060, "Cannot open database """ & name & """ requested by the login. The login failed.")
            Return False
        End If
        loginDatabase = found
        Dim ms As New MemoryStream()
        Dim w As New BinaryWriter(ms)
        WriteEnvChange(w, 1, found, "master")
        WriteCollationChange(w)
        WriteLoginAck(w)
        Dim size = If(requested >= 512 AndAlso requested <= 32767, requested, 4096)
        WriteEnvChange(w, 4, size.ToString(CultureInfo.InvariantCulture), "4096")
        WriteDone(w, &HFD, 0, 0, 0)
        Send(ms.ToArray())
        packetSize = size
        Return True
    End Function

    Private Sub SwitchTo(name As String)
        Dim c = store.Open(name)
        If db IsNot Nothing Then db.Dispose()
        db = c
        currentDatabase = name
    End Sub

    ''' <summary>Skips the ALL_HEADERS block that starts batch and RPC requests.</summary>
    Private Shared Function AfterHeaders(p As Byte()) As Integer
        If p.Length < 4 Then Return 0
        Dim total = BitConverter.ToInt32(p, 0)
        Return If(total >= 4 AndAlso total <= p.Length, total, 0)
    End Function

    Private Sub HandleBatch(p As Byte())
        Dim start = AfterHeaders(p)
        Execute(Encoding.Unicode.GetString(p, start, p.Length - start), New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), False)
    End Sub

    Private Sub HandleRpc(p As Byte())
        Dim sql As String = Nothing
        Dim params As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Try
            Dim r As New BinaryReader(New MemoryStream(p, AfterHeaders(p), p.Length - AfterHeaders(p)))
            Dim nameLen = r.ReadUInt16()
            Dim proc = If(nameLen = &HFFFF, "#" & r.ReadUInt16(), ReadUcs2(r, nameLen))
            ' Only sp_executesql, by name or by procedure id 10, is accepted. SQL Server would run
            ' any stored procedure the database holds.
            If proc <> "#10" AndAlso Not proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                Throw New SqlError(2812, "Could not find stored procedure '" & proc & "'.")
            End If
            r.ReadUInt16() ' option flags
            Dim index = 0
            While r.BaseStream.Position < r.BaseStream.Length
                Dim name = ReadUcs2(r, r.ReadByte())
                ' The status flags are dropped and no RETURNVALUE tokens are sent, so an output
                ' parameter gets no value back, unlike SQL Server.
                r.ReadByte() ' status flags
                Dim value = ReadParamValue(r)
                ' The second parameter, the declaration list, is skipped. Values are bound with
                ' the type they arrived with and never converted to a declared type, as SQL Server
                ' would.
                If index = 0 Then
                    sql = If(TypeOf value Is String, CStr(value), "")
                ElseIf index > 1 Then
                    params(name.TrimStart("@"c)) = value
                End If
                index += 1
            End While
        Catch ex As SqlError
            SendError(ex.Number, ex.Message)
            Return
        Catch ex As Exception When TypeOf ex Is EndOfStreamException OrElse TypeOf ex Is ArgumentException
            SendError(50000, "Malformed RPC request.")
            Return
        End Try
        Execute(If(sql, ""), params, True)
    End Sub

    ''' <summary>
    ''' Runs each statement of a batch. The first failure ends the batch with an ERROR token and a
    ''' DONE carrying the error bit; the connection stays usable.
    ''' </summary>
    Private Sub Execute(batch As String, params As Dictionary(Of String, Object), isRpc As Boolean)
        Dim ms As New MemoryStream()
        Dim w As New BinaryWriter(ms)
        Dim doneToken = If(isRpc, &HFF, &HFD)
        Dim pending As DoneInfo = Nothing
        Try
            For Each st In TSql.Parse(batch)
                Dim part As New MemoryStream()
                Dim d = RunStatement(st, params, New BinaryWriter(part))
                If pending IsNot Nothing Then WriteDone(w, doneToken, pending.Status Or DoneMore, pending.CurCmd, pending.Count)
                w.Write(part.ToArray())
                pending = d
            Next
            If isRpc Then
                If pending IsNot Nothing Then WriteDone(w, doneToken, pending.Status Or DoneMore, pending.CurCmd, pending.Count)
                WriteB(w, &H79) : w.Write(0) ' RETURNSTATUS 0
                WriteDone(w, &HFE, 0, &HE0, 0)
            ElseIf pending IsNot Nothing Then
                WriteDone(w, doneToken, pending.Status, pending.CurCmd, pending.Count)
            Else
                WriteDone(w, doneToken, 0, 0, 0)
            End If
        Catch ex As Exception
            ' SQL Server lets many severity-16 errors end only the failing statement and runs the
            ' rest of the batch. Here any failure ends the batch.
            If pending IsNot Nothing Then WriteDone(w, doneToken, pending.Status Or DoneMore, pending.CurCmd, pending.Count)
            Dim number = 50000
            Dim message = ex.Message
            If TypeOf ex Is SqlError Then
                number = DirectCast(ex, SqlError).Number
            ElseIf TypeOf ex Is SqliteException Then
                ' Only a missing table gets SQL Server's number, 208. Every other SQLite error
                ' goes back as 50000 with SQLite's own wording.
                Dim m = Regex.Match(message, "no such table: (?:\w+\.)?([^'\s]+)")
                If m.Success Then number = 208 : message = "Invalid object name '" & m.Groups(1).Value & "'."
            End If
            WriteError(w, number, message, 16)
            WriteDone(w, If(isRpc, &HFE, &HFD), DoneError, 0, 0)
        End Try
        Send(ms.ToArray())
    End Sub

    Private Function RunStatement(st As Statement, params As Dictionary(Of String, Object), w As BinaryWriter) As DoneInfo
        Select Case st.Kind
            Case "CREATEDB"
                store.Create(st.Name)
                Return New DoneInfo(0, 0, 0)
            Case "USE"
                Dim found = store.Find(st.Name)
                If found Is Nothing Then Throw New SqlError(911, "Database '" & st.Name & "' does not exist. Make sure that the name is entered correctly.")
                Dim old = currentDatabase
                SwitchTo(found)
                WriteEnvChange(w, 1, found, old)
                Return New DoneInfo(0, 0, 0)
            ' SET statements have no effect here, so SET NOCOUNT ON still leaves a row count in
            ' each DONE token, unlike SQL Server.
            Case "SET"
                Return New DoneInfo(0, 0, 0)
        End Select
        If st.UsesDatabaseList Then store.FillDatabaseList(db)
        Using cmd = db.CreateCommand()
            cmd.CommandText = st.Sql
            For Each name In st.Parameters
                Dim value As Object = Nothing
                If Not params.TryGetValue(name, value) Then Throw New SqlError(137, "Must declare the scalar variable ""@" & name & """.")
                cmd.Parameters.AddWithValue("@" & name, value)
            Next
            Using r = cmd.ExecuteReader()
                If r.FieldCount = 0 Then
                    Select Case st.Verb
                        Case "INSERT" : Return New DoneInfo(DoneCount, &HC3, r.RecordsAffected)
                        Case "DELETE" : Return New DoneInfo(DoneCount, &HC4, r.RecordsAffected)
                        Case "UPDATE" : Return New DoneInfo(DoneCount, &HC5, r.RecordsAffected)
                        Case Else : Return New DoneInfo(0, 0, 0)
                    End Select
                End If
                Return New DoneInfo(DoneCount, &HC1, WriteResultSet(r, w))
            End Using
        End Using
    End Function

    ''' <summary>Writes COLMETADATA and ROW tokens for a result set and returns the row count.</summary>
    Private Function WriteResultSet(r As SqliteDataReader, w As BinaryWriter) As Integer
        Dim n = r.FieldCount
        Dim schema = r.GetSchemaTable()
        Dim names(n - 1) As String, types(n - 1) As ColType, plp(n - 1) As Boolean
        Dim declared(n - 1) As String
        For i = 0 To n - 1
            Dim baseName = TryCast(schema.Rows(i)("BaseColumnName"), String)
            names(i) = r.GetName(i)
            If Not String.IsNullOrEmpty(baseName) Then
                declared(i) = r.GetDataTypeName(i)
            ElseIf Not PlainNameRx.IsMatch(names(i)) Then
                names(i) = "" ' an unnamed expression, as SQL Server sends it
            End If
        Next
        Dim rows As New List(Of Object())
        While r.Read()
            Dim values(n - 1) As Object
            r.GetValues(values)
            rows.Add(values)
        End While
        For i = 0 To n - 1
            Dim t = If(declared(i) Is Nothing, Nothing, TypeFromDeclared(declared(i)))
            If t Is Nothing Then t = TypeFromValues(rows, i, r.GetName(i))
            types(i) = t.Value
            For Each row In rows
                row(i) = ConvertValue(row(i), types(i))
                If TypeOf row(i) Is String AndAlso CStr(row(i)).Length > 4000 Then plp(i) = True
                If TypeOf row(i) Is Byte() AndAlso CType(row(i), Byte()).Length > 8000 Then plp(i) = True
            Next
        Next
        WriteColMetadata(w, names, types, plp)
        For Each row In rows
            WriteRow(w, types, plp, row)
        Next
        Return rows.Count
    End Function

    ''' <summary>Maps a column's declared (T-SQL) type; Nothing when the type says nothing useful.</summary>
    Private Shared Function TypeFromDeclared(declared As String) As ColType?
        Dim t = declared.ToLowerInvariant()
        If t.Contains("char") OrElse t.Contains("text") OrElse t.Contains("clob") Then Return ColType.NVarChar
        If t = "bigint" OrElse t = "integer" Then Return ColType.BigInt
        If t.Contains("int") Then Return ColType.Int
        If t = "bit" Then Return ColType.Bit
        ' Decimal, numeric and money columns are sent as float, so clients read a Double rather
        ' than the Decimal SQL Server would send.
        If t.Contains("float") OrElse t.Contains("real") OrElse t.Contains("doub") OrElse t.Contains("dec") OrElse t.Contains("numeric") OrElse t.Contains("money") Then Return ColType.Float
        If t.Contains("date") OrElse t.Contains("time") Then Return ColType.DateTime
        If t = "uniqueidentifier" Then Return ColType.Guid
        If t.Contains("binary") OrElse t.Contains("blob") OrElse t = "image" Then Return ColType.VarBinary
        Return Nothing
    End Function

    ''' <summary>Type of an expression column, from its first non-NULL value.</summary>
    Private Shared Function TypeFromValues(rows As List(Of Object()), i As Integer, name As String) As ColType
        For Each row In rows
            Dim v = row(i)
            If v Is DBNull.Value Then Continue For
            ' Only an expression column named count( is typed int. A COUNT aliased to another name
            ' comes back as bigint, while SQL Server types COUNT as int whatever its name.
            If TypeOf v Is Long Then Return If(name.StartsWith("count(", StringComparison.OrdinalIgnoreCase), ColType.Int, ColType.BigInt)
            If TypeOf v Is Double Then Return ColType.Float
            If TypeOf v Is Byte() Then Return ColType.VarBinary
            Dim s = CStr(v)
            If DateRx.IsMatch(s) Then Return ColType.DateTime
            If GuidRx.IsMatch(s) Then Return ColType.Guid
            Return ColType.NVarChar
        Next
        Return ColType.BigInt
    End Function

    Private Shared Function ConvertValue(v As Object, t As ColType) As Object
        If v Is DBNull.Value Then Return v
        Dim inv = CultureInfo.InvariantCulture
        Try
            Select Case t
                Case ColType.NVarChar
                    If TypeOf v Is Byte() Then Return Convert.ToHexString(CType(v, Byte()))
                    Return Convert.ToString(v, inv)
                Case ColType.Int : Return Convert.ToInt32(v, inv)
                Case ColType.BigInt : Return Convert.ToInt64(v, inv)
                Case ColType.Float : Return Convert.ToDouble(v, inv)
                Case ColType.Bit : Return Convert.ToInt64(v, inv) <> 0
                Case ColType.DateTime : Return Date.Parse(CStr(v), inv)
                Case ColType.Guid : Return Guid.Parse(CStr(v))
                Case Else
                    If TypeOf v Is Byte() Then Return v
                    Return Encoding.UTF8.GetBytes(Convert.ToString(v, inv))
            End Select
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            Throw New SqlError(245, "Conversion failed when converting the value '" & Convert.ToString(v, inv) & "' to data type " & t.ToString().ToLowerInvariant() & ".")
        End Try
    End Function
End Class
