' Reads aggregated web proxy traffic from the WebProxyLog table over ADO.NET and writes it out as
' pipe-delimited text logs. Databases lists candidate log databases on the server, while Users,
' UsersNames and both Sites overloads each open their own connection, run one fixed query and map
' rows by column position into the nested structures or into strings. WriteUsersStats drives the
' others: it fetches the user names, writes one file per user from the per-user Sites overload,
' then a Sites.log from the all-users Sites and a Users.log from Users. CreateFolders and
' WriteUsersStats share _Date, which picks the year, month and day folders, and WriteUsersStats
' needs its dated Users folder to exist before it opens any file.
Imports System.Data.SqlClient
Imports System.IO

Public Class Stats
    ''' <summary>
    ''' Row shape for one destination host's totals as filled by the Sites overloads; BytesSum comes
    ''' from SQL as the sum of received plus sent per row.
    ''' </summary>
    Structure SitesStats
        Dim DestHost As String
        Dim DestHostIP As String
        Dim BytesRecvd As Long
        Dim BytesSent As Long
        Dim BytesSum As Long
    End Structure

    ''' <summary>
    ''' Inside Stats this nested name hides the separate UsersStats class, so every UsersStats
    ''' written in this class means this structure.
    ''' </summary>
    Structure UsersStats
        Dim ClientUserName As String
        Dim BytesRecvd As Long
        Dim BytesSent As Long
        Dim BytesSum As Long
    End Structure

    ''' <summary>
    ''' Every query method opens its own SqlConnection from this one string.
    ''' </summary>
    Private connectionString As String

    ''' <summary>
    ''' Formatted as yyyy, MM and dd to build the same dated folder chain in both CreateFolders and
    ''' WriteUsersStats.
    ''' </summary>
    Private _Date As Date ' used for processing subdirectories
    ''' <summary>
    ''' Keeps only database names containing both ISALOG and WEB, read from the first column of the
    ''' Databases schema table; Contains is case-sensitive, so lowercase names are skipped.
    ''' </summary>
    Function Databases() As List(Of String)
        Dim Result As List(Of String)

        Result = New List(Of String)

        Using sqlConnection As New SqlConnection(connectionString)
            Dim row As DataRow
            Dim table As DataTable

            sqlConnection.Open()

            table = sqlConnection.GetSchema("Databases")

            For Each row In table.Rows
                Dim col As String

                col = CStr(row(0))
                If col.Contains("ISALOG") And col.Contains("WEB") Then
                    Result.Add(col)
                End If

            Next


            sqlConnection.Close()
        End Using

        Return Result

    End Function

    ''' <summary>
    ''' Totals per client user name over the whole table, sorted by name, with the grand total per
    ''' user computed in SQL.
    ''' </summary>
    Function Users() As List(Of UsersStats)
        Dim sql As String = "SELECT ClientUserName, SUM(bytesrecvd) AS sumbytesrecvd, SUM(bytessent) AS sumbytessent, SUM(bytesrecvd + bytessent) AS sumall FROM WebProxyLog GROUP BY ClientUserName ORDER BY ClientUserName"
        Dim Result As List(Of UsersStats)

        Result = New List(Of UsersStats)

        Using sqlConnection As New SqlConnection(connectionString)
            Dim sqlCommand As New SqlCommand(sql, sqlConnection)
            sqlConnection.Open()
            Dim dr As SqlDataReader = sqlCommand.ExecuteReader
            While dr.Read
                Dim us As New UsersStats
                ' Columns are read by position, so the SELECT list must stay in the order name,
                ' received, sent, total to match items 0 to 3.
                us.ClientUserName = CStr(dr.Item(0))
                us.BytesRecvd = CLng(dr.Item(1))
                us.BytesSent = CLng(dr.Item(2))
                us.BytesSum = CLng(dr.Item(3))
                Result.Add(us)
            End While
            dr.Close()
        End Using

        Return Result
    End Function

    ''' <summary>
    ''' Distinct user names via GROUP BY with no ORDER BY, so the order is whatever the server
    ''' returns; assigning to the function name sets the value VB returns on exit.
    ''' </summary>
    Function UsersNames() As List(Of String)
        Dim sql As String = "SELECT ClientUserName FROM WebProxyLog GROUP BY ClientUserName"
        Dim Result As List(Of String)

        Result = New List(Of String)

        Using sqlConnection As New SqlConnection(connectionString)
            Dim sqlCommand As New SqlCommand(sql, sqlConnection)
            sqlConnection.Open()
            Dim dr As SqlDataReader = sqlCommand.ExecuteReader
            While dr.Read
                Result.Add(CStr(dr.Item(0)))
            End While
            dr.Close()
            UsersNames = Result
        End Using
    End Function

    ''' <summary>
    ''' Same aggregation as Users but keyed by DestHost and covering all users together.
    ''' </summary>
    Function Sites() As List(Of SitesStats)
        Dim sql As String = "SELECT DestHost, SUM(bytesrecvd) AS sumbytesrecvd, SUM(bytessent) AS sumbytessent, SUM(bytesrecvd + bytessent) AS sumall FROM WebProxyLog GROUP BY DestHost ORDER BY DestHost"
        Dim Result As List(Of SitesStats)

        Result = New List(Of SitesStats)

        Using sqlConnection As New SqlConnection(connectionString)
            Dim sqlCommand As New SqlCommand(sql, sqlConnection)
            sqlConnection.Open()
            Dim dr As SqlDataReader = sqlCommand.ExecuteReader
            While dr.Read
                Dim ss As New SitesStats
                ss.DestHost = CStr(dr.Item(0))
                ss.BytesRecvd = CLng(dr.Item(1))
                ss.BytesSent = CLng(dr.Item(2))
                ss.BytesSum = CLng(dr.Item(3))
                Result.Add(ss)
            End While
            dr.Close()
        End Using

        Return Result
    End Function

    ''' <summary>
    ''' Per-host totals for one user; the name goes in as a SQL parameter rather than being spliced
    ''' into the query text.
    ''' </summary>
    Function Sites(ByVal ClientUserName As String) As List(Of SitesStats)
        Dim sql As String = "SELECT DestHost, SUM(bytesrecvd) AS sumbytesrecvd, SUM(bytessent) AS sumbytessent, SUM(bytesrecvd + bytessent) AS sumall FROM WebProxyLog WHERE ClientUserName=@ClientUserName GROUP BY DestHost ORDER BY DestHost"
        Dim Result As List(Of SitesStats)

        Result = New List(Of SitesStats)

        Using sqlConnection As New SqlConnection(connectionString)
            Dim sqlCommand As New SqlCommand(sql, sqlConnection)
            ' A Nothing name becomes an empty string, so the query then matches only rows with an
            ' empty ClientUserName instead of failing on a parameter with no value.
            sqlCommand.Parameters.AddWithValue("@ClientUserName", If(ClientUserName, ""))
            sqlConnection.Open()
            Dim dr As SqlDataReader = sqlCommand.ExecuteReader
            While dr.Read
                Dim ss As New SitesStats
                ss.DestHost = CStr(dr.Item(0))
                ss.BytesRecvd = CLng(dr.Item(1))
                ss.BytesSent = CLng(dr.Item(2))
                ss.BytesSum = CLng(dr.Item(3))
                Result.Add(ss)
            End While
            dr.Close()
        End Using

        Return Result
    End Function

    ' target folder exist, but necessary subfolder may not exist
    ' process all subfolders from root to the deepest
    Sub CreateFolders()
        ' Each DirectoryInfo is built from the previous one's FullName, so the levels must be
        ' handled in this order: a level's path is only known once its parent's is.
        Dim YY_folder As DirectoryInfo ' YY folder (year)
        Dim MM_folder As DirectoryInfo ' MM folder (month)
        Dim DD_folder As DirectoryInfo ' DD folder (day)
        Dim UN_folder As DirectoryInfo ' UN folder (users name)
        Dim sTargetDirectory As String

        ' sTargetDirectory is joined straight to the four-digit year with no separator added, so
        ' it must end with a backslash for the year to become a subfolder.
        YY_folder = New DirectoryInfo(sTargetDirectory & Format(_Date, "yyyy"))
        If YY_folder.Exists = False Then
            YY_folder.Create()
        End If
        MM_folder = New DirectoryInfo(YY_folder.FullName & "\" & Format(_Date, "MM"))
        If MM_folder.Exists = False Then
            MM_folder.Create()
        End If
        DD_folder = New DirectoryInfo(MM_folder.FullName & "\" & Format(_Date, "dd"))
        If DD_folder.Exists = False Then
            DD_folder.Create()
        End If
        ' Users is the folder WriteUsersStats fills with one file per client.
        UN_folder = New DirectoryInfo(DD_folder.FullName & "\Users")
        If UN_folder.Exists = False Then
            UN_folder.Create()
        End If
    End Sub

    ' UsersStats - журнал пользователей
    Sub WriteUsersStats()
        ' Output order is per-user files first, then Sites.log, then Users.log; each comes from a
        ' fresh query, so the three can disagree if the table changes in between.
        Dim SitesStats As List(Of SitesStats)
        Dim UsersStats As List(Of UsersStats)
        Dim UsersNames As New List(Of String)
        Dim fs As FileStream
        Dim sw As StreamWriter
        Dim CurUserStats As List(Of SitesStats)
        Dim FolderName As String ' каталог для записи файлов журналов
        Dim FileName As String
        Dim u As Integer
        Dim s As Integer
        Dim i As Integer
        Dim line As String

        ' FolderName starts as Nothing, which VB string concatenation treats as empty, so the path
        ' is relative to the current directory: four-digit year, then two-digit month and day,
        ' separated by backslashes.
        FolderName += Format(_Date, "yyyy")
        FolderName += "\" & Format(_Date, "MM")
        FolderName += "\" & Format(_Date, "dd")

        ' перебираем список пользователей
        UsersNames = Me.UsersNames
        ' An empty name list skips this loop, so no user files are written; a name like
        ' DOMAIN\name has its backslash turned into an underscore so it becomes one file name
        ' rather than a subfolder path.
        For u = 0 To UsersNames.Count - 1
            ' Создаем имя файла
            FileName = UsersNames(u).Replace("\", "_")
            ' Create empties an existing file, so rewriting a day with fewer lines leaves no tail
            ' of the old file after the new content.
            fs = New FileStream(FolderName & "\Users\" & FileName, FileMode.Create, FileAccess.Write)
            ' StreamWriter writes UTF-8 by default, and closing it flushes any buffered lines to
            ' the stream.
            sw = New StreamWriter(fs)

            ' Finally releases this user's file even if Sites throws, before the next user's file
            ' is opened.
            Try
                ' получаем статистику по текущему пользователю
                CurUserStats = Me.Sites(UsersNames(u))
                For i = 0 To CurUserStats.Count - 1
                    ' Each line is host|received|sent|total; for example a host with 100 bytes
                    ' received and 20 sent gives host|100|20|120.
                    line = CurUserStats(i).DestHost & "|" & CurUserStats(i).BytesRecvd.ToString & "|" & _
                                             CurUserStats(i).BytesSent.ToString & "|" & CurUserStats(i).BytesSum.ToString
                    sw.WriteLine(line)
                Next
            Finally
                sw.Close()
                fs.Close()
            End Try
        Next

        ' создаем журнал сайтов
        fs = New FileStream(FolderName & "\Sites.log", FileMode.Create, FileAccess.Write)
        ' Sites.log uses the same four-field layout as the per-user files but totals across all
        ' users.
        sw = New StreamWriter(fs)
        SitesStats = Me.Sites
        For s = 0 To SitesStats.Count - 1
            line = SitesStats(s).DestHost & "|" & SitesStats(s).BytesRecvd.ToString & "|" & _
                                     SitesStats(s).BytesSent.ToString & "|" & SitesStats(s).BytesSum.ToString
            sw.WriteLine(line)
        Next
        sw.Close()
        fs.Close()

        ' создаем журнал пользователей

        fs = New FileStream(FolderName & "\Users.log", FileMode.Create, FileAccess.Write)
        sw = New StreamWriter(fs)
        ' Users.log lines begin with the client name instead of the host; otherwise the layout
        ' matches Sites.log.
        UsersStats = Me.Users
        For u = 0 To UsersStats.Count - 1
            line = UsersStats(u).ClientUserName & "|" & UsersStats(u).BytesRecvd.ToString & "|" & _
                                     UsersStats(u).BytesSent.ToString & "|" & UsersStats(u).BytesSum.ToString
            sw.WriteLine(line)
        Next
        sw.Close()
        fs.Close()
    End Sub

    Function ConvertIP2Dotted(ByVal ip As Long) As String
        Dim b1, b2, b3, b4 As Long

        ' Int floors the Double quotient; input outside 0 to 4294967295 yields octets outside 0 to
        ' 255 because nothing masks the parts.
        b1 = Int(ip / 16777216)
        b2 = Int((ip - (b1 * 16777216)) / 65536)
        b3 = Int((ip - (b1 * 16777216) - (b2 * 65536)) / 256)
        b4 = Int(ip - (b1 * 16777216) - (b2 * 65536) - (b3 * 256))

        Return b1.ToString & "." & b2.ToString & "." & b3.ToString & "." & b4.ToString
    End Function

End Class
