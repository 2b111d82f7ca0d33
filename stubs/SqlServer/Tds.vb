' Stand-in for Microsoft SQL Server for ISA Stats on machines without one: speaks TDS on 127.0.0.1 and keeps each database in a SQLite file.
' Tds.vb: the TDS tokens the stand-in writes, and the typed RPC parameter values it reads.
Imports System.Globalization
Imports System.IO
Imports System.Text

''' <summary>The SQL Server column types that result sets are sent as.</summary>
Public Enum ColType
    NVarChar
    Int
    BigInt
    Float
    DateTime
    Guid
    Bit
    VarBinary
End Enum

''' <summary>A failure that goes back to the client as an ERROR token (and so as a SqlException).</summary>
Public Class SqlError
    Inherits Exception
    Public ReadOnly Number As Integer

    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Public Module Tds
    ''' <summary>Format in which datetime values are stored in SQLite and bound as parameters.</summary>
    Public Const DateFormat As String = "yyyy-MM-dd HH:mm:ss.fff"
    ''' <summary>LCID 1033, case-insensitive, sort id 52 (SQL_Latin1_General_CP1_CI_AS).</summary>
    Public ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private ReadOnly BaseDate As New Date(1900, 1, 1)
    Private Const TicksPerDay As Long = 24L * 60 * 60 * 300

    Public Sub WriteB(w As BinaryWriter, value As Integer)
        w.Write(CByte(value And &HFF))
    End Sub

    Public Sub WriteU16(w As BinaryWriter, value As Integer)
        w.Write(CUShort(value And &HFFFF))
    End Sub

    Public Sub WriteBVarChar(w As BinaryWriter, s As String)
        If s.Length > 255 Then s = s.Substring(0, 255)
        WriteB(w, s.Length)
        w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub WriteUsVarChar(w As BinaryWriter, s As String)
        WriteU16(w, s.Length)
        w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>DONE (0xFD), DONEPROC (0xFE) or DONEINPROC (0xFF).</summary>
    Public Sub WriteDone(w As BinaryWriter, token As Integer, status As Integer, curCmd As Integer, count As Long)
        WriteB(w, token)
        WriteU16(w, status)
        WriteU16(w, curCmd)
        w.Write(count)
    End Sub

    Public Sub WriteError(w As BinaryWriter, number As Integer, message As String, severity As Integer)
        Dim body As New MemoryStream()
        Dim b As New BinaryWriter(body)
        b.Write(number)
        ' The state is always 1 and, below, the line number is always 1 with an empty procedure
        ' name. SQL Server reports the state, line and procedure where the error arose.
        WriteB(b, 1)
        WriteB(b, severity)
        WriteUsVarChar(b, message)
        WriteBVarChar(b, "127.0.0.1")
        WriteBVarChar(b, "")
        b.Write(1)
        WriteB(w, &HAA)
        WriteU16(w, CInt(body.Length))
        w.Write(body.ToArray())
    End Sub

    ''' <summary>ENVCHANGE with string values (1 = database, 4 = packet size).</summary>
    Public Sub WriteEnvChange(w As BinaryWriter, type As Integer, newValue As String, oldValue As String)
        WriteB(w, &HE3)
        WriteU16(w, 3 + 2 * (newValue.Length + oldValue.Length))
        WriteB(w, type)
        WriteBVarChar(w, newValue)
        WriteBVarChar(w, oldValue)
    End Sub

    Public Sub WriteCollationChange(w As BinaryWriter)
        WriteB(w, &HE3)
        WriteU16(w, 3 + Collation.Length)
        WriteB(w, 7)
        WriteB(w, Collation.Length)
        w.Write(Collation)
        WriteB(w, 0)
    End Sub

    ''' <summary>
    ''' LOGINACK for TDS 7.2 from a server calling itself SQL Server 2005 (9.00.5000). For that version
    ''' SqlClient's GetSchema("Databases") sends a plain query on master..sysdatabases (for 10.0 and
    ''' later it sends an IF OBJECT_ID ... EXEC sp_executesql batch, which the stand-in does not run).
    ''' </summary>
    Public Sub WriteLoginAck(w As BinaryWriter)
        Const Name As String = "Microsoft SQL Server"
        WriteB(w, &HAD)
        WriteU16(w, 1 + 4 + 1 + 2 * Name.Length + 4)
        WriteB(w, 1)
        w.Write(New Byte() {&H72, &H9, 0, &H2})
        WriteBVarChar(w, Name)
        w.Write(New Byte() {9, 0, &H13, &H88})
    End Sub

    ''' <summary>PRELOGIN answer: version 9.00.5000, encryption not supported, no instance, no MARS.</summary>
    Public Function PreloginResponse() As Byte()
        Dim options As Byte()() = {
            New Byte() {9, 0, &H13, &H88, 0, 0},
            New Byte() {2},
            New Byte() {0},
            New Byte() {0, 0, 0, 0},
            New Byte() {0}}
        Dim ms As New MemoryStream()
        Dim w As New BinaryWriter(ms)
        Dim offset = options.Length * 5 + 1
        For i = 0 To options.Length - 1
            WriteB(w, i)
            w.Write(New Byte() {CByte(offset >> 8), CByte(offset And &HFF), 0, CByte(options(i).Length)})
            offset += options(i).Length
        Next
        WriteB(w, &HFF)
        For Each o In options
            w.Write(o)
        Next
        Return ms.ToArray()
    End Function

    Public Sub WriteColMetadata(w As BinaryWriter, names As String(), types As ColType(), plp As Boolean())
        WriteB(w, &H81)
        WriteU16(w, names.Length)
        For i = 0 To names.Length - 1
            w.Write(0)
            ' Every column is declared nullable with user type 0, even a NOT NULL or key column.
            ' SQL Server sends each column's own nullability and flags.
            WriteU16(w, 1) ' nullable
            Select Case types(i)
                Case ColType.NVarChar
                    WriteB(w, &HE7)
                    ' Text and binary columns always carry a maximum of 8000 bytes (or max). SQL
                    ' Server sends the size the column was declared with.
                    WriteU16(w, If(plp(i), &HFFFF, 8000))
                    w.Write(Collation)
                Case ColType.VarBinary
                    WriteB(w, &HA5)
                    WriteU16(w, If(plp(i), &HFFFF, 8000))
                Case ColType.Int
                    WriteB(w, &H26) : WriteB(w, 4)
                Case ColType.BigInt
                    WriteB(w, &H26) : WriteB(w, 8)
                Case ColType.Float
                    WriteB(w, &H6D) : WriteB(w, 8)
                Case ColType.DateTime
                    WriteB(w, &H6F) : WriteB(w, 8)
                Case ColType.Guid
                    WriteB(w, &H24) : WriteB(w, 16)
                Case ColType.Bit
                    WriteB(w, &H68) : WriteB(w, 1)
            End Select
            WriteBVarChar(w, names(i))
        Next
    End Sub

    ''' <summary>One ROW token; the values are already converted to the .NET type of each column.</summary>
    Public Sub WriteRow(w As BinaryWriter, types As ColType(), plp As Boolean(), values As Object())
        WriteB(w, &HD1)
        For i = 0 To values.Length - 1
            Dim v = values(i)
            If types(i) = ColType.NVarChar OrElse types(i) = ColType.VarBinary Then
                Dim data As Byte() = Nothing
                If v IsNot DBNull.Value Then data = If(TypeOf v Is String, Encoding.Unicode.GetBytes(CStr(v)), CType(v, Byte()))
                If plp(i) Then
                    If data Is Nothing Then
                        w.Write(-1L)
                    Else
                        w.Write(CLng(data.Length))
                        If data.Length > 0 Then w.Write(data.Length) : w.Write(data)
                        w.Write(0)
                    End If
                ElseIf data Is Nothing Then
                    WriteU16(w, &HFFFF)
                Else
                    WriteU16(w, data.Length)
                    w.Write(data)
                End If
            ElseIf v Is DBNull.Value Then
                WriteB(w, 0)
            Else
                Select Case types(i)
                    Case ColType.Int
                        WriteB(w, 4) : w.Write(CInt(v))
                    Case ColType.BigInt
                        WriteB(w, 8) : w.Write(CLng(v))
                    Case ColType.Float
                        WriteB(w, 8) : w.Write(CDbl(v))
                    Case ColType.DateTime
                        Dim d = CDate(v)
                        Dim days = CInt((d.Date - BaseDate).TotalDays)
                        Dim ticks = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                        If ticks >= TicksPerDay Then days += 1 : ticks = 0
                        WriteB(w, 8) : w.Write(days) : w.Write(CUInt(ticks))
                    Case ColType.Guid
                        WriteB(w, 16) : w.Write(CType(v, Guid).ToByteArray())
                    Case ColType.Bit
                        WriteB(w, 1) : WriteB(w, If(CBool(v), 1, 0))
                End Select
            End If
        Next
    End Sub

    Public Function ReadUcs2(r As BinaryReader, chars As Integer) As String
        Return Encoding.Unicode.GetString(r.ReadBytes(chars * 2))
    End Function

    ''' <summary>
    ''' Reads the TYPE_INFO and value of one RPC parameter and returns it as SQLite will bind it:
    ''' integers as Long, floats as Double, text as String, datetime as DateFormat text,
    ''' uniqueidentifier as upper-case text, NULL as DBNull.
    ''' </summary>
    Public Function ReadParamValue(r As BinaryReader) As Object
        Dim type = r.ReadByte()
        Select Case type
            Case &H1F : Return DBNull.Value
            Case &H30, &H32 : Return CLng(r.ReadByte())
            Case &H34 : Return CLng(r.ReadInt16())
            Case &H38 : Return CLng(r.ReadInt32())
            Case &H7F : Return r.ReadInt64()
            Case &H3B : Return CDbl(r.ReadSingle())
            Case &H3E : Return r.ReadDouble()
            Case &H3A, &H3D, &H3C, &H7A
                Return FixedValue(type, If(type = &H3A OrElse type = &H7A, 4, 8), r)
            Case &H26, &H68, &H6D, &H6F, &H24, &H6E ' INTN, BITN, FLTN, DATETIMN, GUID, MONEYN
                r.ReadByte()
                Dim n = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Return FixedValue(type, n, r)
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                r.ReadByte() : r.ReadByte()
                Dim scale = r.ReadByte()
                Dim n = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim positive = r.ReadByte() = 1
                Dim mag(15) As Byte
                Array.Copy(r.ReadBytes(n - 1), mag, n - 1)
                Dim d As New Decimal(BitConverter.ToInt32(mag, 0), BitConverter.ToInt32(mag, 4), BitConverter.ToInt32(mag, 8), Not positive, scale)
                ' Decimal and numeric parameters are bound as Double, as are money values below.
                ' Digits beyond a Double's precision are lost, where SQL Server keeps the exact
                ' value.
                Return CDbl(d)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD ' NVARCHAR, NCHAR, VARCHAR, CHAR, VARBINARY, BINARY
                Dim max = r.ReadUInt16()
                ' The collation of a text parameter is skipped, and single-byte text is always
                ' decoded as Latin-1. SQL Server uses the code page of the collation that was
                ' sent.
                If type <> &HA5 AndAlso type <> &HAD Then r.ReadBytes(5)
                Dim data As Byte()
                If max = &HFFFF Then
                    data = ReadPlp(r)
                Else
                    Dim n = r.ReadUInt16()
                    data = If(n = &HFFFF, Nothing, r.ReadBytes(n))
                End If
                Return Decode(type, data)
            Case &H63, &H23, &H22 ' NTEXT, TEXT, IMAGE
                r.ReadInt32()
                If type <> &H22 Then r.ReadBytes(5)
                Dim n = r.ReadInt32()
                Return Decode(type, If(n = -1, Nothing, r.ReadBytes(n)))
            Case Else
                ' Types not listed here, such as xml, sql_variant or table-valued parameters, get
                ' an error, where SQL Server would accept them.
                Throw New SqlError(50000, "Unsupported parameter type 0x" & type.ToString("X2") & ".")
        End Select
    End Function

    Private Function FixedValue(type As Byte, n As Integer, r As BinaryReader) As Object
        Select Case type
            Case &H24
                Return New Guid(r.ReadBytes(16)).ToString("D").ToUpperInvariant()
            Case &H3A, &H3D, &H6F
                If n = 4 Then Return BaseDate.AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16()).ToString(DateFormat, CultureInfo.InvariantCulture)
                Dim days = r.ReadInt32()
                Dim ticks = r.ReadUInt32()
                Return BaseDate.AddDays(days).AddMilliseconds(Math.Round(ticks * 10.0 / 3.0)).ToString(DateFormat, CultureInfo.InvariantCulture)
            Case &H3C, &H7A, &H6E
                If n = 4 Then Return r.ReadInt32() / 10000.0
                Dim hi = CLng(r.ReadInt32())
                Return ((hi << 32) Or r.ReadUInt32()) / 10000.0
            Case &H6D
                Return If(n = 4, CDbl(r.ReadSingle()), r.ReadDouble())
            Case Else ' INTN, BITN
                Select Case n
                    Case 1 : Return CLng(r.ReadByte())
                    Case 2 : Return CLng(r.ReadInt16())
                    Case 4 : Return CLng(r.ReadInt32())
                    Case Else : Return r.ReadInt64()
                End Select
        End Select
    End Function

    ''' <summary>Reads a partially length-prefixed value; Nothing for NULL.</summary>
    Private Function ReadPlp(r As BinaryReader) As Byte()
        Dim total = r.ReadUInt64()
        If total = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim chunk = r.ReadInt32()
            If chunk = 0 Then Exit Do
            ms.Write(r.ReadBytes(chunk))
        Loop
        Return ms.ToArray()
    End Function

    Private Function Decode(type As Byte, data As Byte()) As Object
        If data Is Nothing Then Return DBNull.Value
        Select Case type
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(data)
            Case &HA7, &HAF, &H23 : Return Encoding.Latin1.GetString(data)
            Case Else : Return data
        End Select
    End Function
End Module
