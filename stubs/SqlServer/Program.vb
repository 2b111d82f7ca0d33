' Stand-in for Microsoft SQL Server for ISA Stats on machines without one: speaks TDS on 127.0.0.1 and keeps each database in a SQLite file.
' Program.vb: command line, listener, and the folder of database files.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Microsoft.Data.Sqlite

Public Module Program
    Public Function Main(args As String()) As Integer
        Dim port As Integer
        If args.Length <> 2 OrElse Not Integer.TryParse(args(0), port) Then
            Console.Error.WriteLine("usage: SqlServer <port> <dataFolder>")
            Return 2
        End If
        Dim store As New DatabaseStore(args(1))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Console.Out.Flush()
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim session As New Session(client, store)
            Dim t As New Thread(AddressOf session.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Function
End Module

''' <summary>The data folder: one SQLite file NAME.db per database; master always exists.</summary>
Public Class DatabaseStore
    Private ReadOnly folder As String
    Private ReadOnly gate As New Object()

    Public Sub New(folder As String)
        Me.folder = Path.GetFullPath(folder)
        Directory.CreateDirectory(Me.folder)
        If Find("master") Is Nothing Then Create("master")
    End Sub

    ''' <summary>The stored spelling of a database name (names compare case-insensitively), or Nothing.</summary>
    Public Function Find(name As String) As String
        For Each f In Directory.GetFiles(folder, "*.db")
            Dim n = Path.GetFileNameWithoutExtension(f)
            If String.Equals(n, name, StringComparison.OrdinalIgnoreCase) Then Return n
        Next
        Return Nothing
    End Function

    Public Sub Create(name As String)
        ' Only regular identifiers are accepted, so a name SQL Server would take in brackets, such
        ' as one with a space, fails here with error 50000.
        If Not Regex.IsMatch(name, "^[A-Za-z_][\w@#$]{0,127}$") Then Throw New SqlError(50000, "Invalid database name '" & name & "'.")
        SyncLock gate
            If Find(name) IsNot Nothing Then Throw New SqlError(1801, "Database '" & name & "' already exists. Choose a different database name.")
            Using c As New SqliteConnection("Data Source=" & Path.Combine(folder, name & ".db") & ";Mode=ReadWriteCreate;Pooling=False")
                c.Open()
                Using cmd = c.CreateCommand()
                    cmd.CommandText = "PRAGMA user_version = 1"
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End SyncLock
    End Sub

    ''' <summary>Opens a database (by its stored name) with the system views the stand-in offers.</summary>
    Public Function Open(name As String) As SqliteConnection
        Dim c As New SqliteConnection("Data Source=" & Path.Combine(folder, name & ".db") & ";Mode=ReadWrite;Pooling=False")
        c.Open()
        Using cmd = c.CreateCommand()
            cmd.CommandText =
                "CREATE TEMP TABLE sysdatabases (name nvarchar(128) COLLATE NOCASE, dbid int, crdate datetime);" &
                "CREATE TEMP VIEW sys_databases AS SELECT name, dbid AS database_id, crdate AS create_date FROM sysdatabases;" &
                "CREATE TEMP VIEW sysobjects AS SELECT name COLLATE NOCASE AS name, CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' WHEN 'trigger' THEN 'TR' ELSE 'K' END AS xtype " &
                "FROM main.sqlite_master WHERE name NOT LIKE 'sqlite\_%' ESCAPE '\'"
            cmd.ExecuteNonQuery()
        End Using
        Return c
    End Function

    ''' <summary>Fills the connection's sysdatabases table from the files in the folder.</summary>
    Public Sub FillDatabaseList(c As SqliteConnection)
        Dim names As New List(Of String)
        For Each f In Directory.GetFiles(folder, "*.db")
            Dim n = Path.GetFileNameWithoutExtension(f)
            If Not n.Equals("master", StringComparison.OrdinalIgnoreCase) Then names.Add(n)
        Next
        names.Sort(StringComparer.OrdinalIgnoreCase)
        ' master is listed first with dbid 1 and the rest follow by name, so ids shift when a
        ' database is added, unlike SQL Server, which keeps each id and also lists tempdb, model
        ' and msdb.
        names.Insert(0, "master")
        Using cmd = c.CreateCommand()
            cmd.CommandText = "DELETE FROM temp.sysdatabases"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "INSERT INTO temp.sysdatabases VALUES (@n, @id, @d)"
            For i = 0 To names.Count - 1
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@n", names(i))
                cmd.Parameters.AddWithValue("@id", i + 1)
                cmd.Parameters.AddWithValue("@d", File.GetCreationTime(Path.Combine(folder, names(i) & ".db")).ToString(Tds.DateFormat, CultureInfo.InvariantCulture))
                cmd.ExecuteNonQuery()
            Next
        End Using
    End Sub
End Class
