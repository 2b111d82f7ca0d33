Imports System.Configuration
Imports System.Data.SqlClient

''' <summary>
''' Statistics test data: ISA log databases made through the SQL Server stand-in, the installed
''' statistics database, and what the report screens show.
''' </summary>
Module StatsData
    Sub Execute(ByVal database As String, ByVal sql As String, ByVal ParamArray values As Object())
        Dim cs As String = ConfigurationManager.ConnectionStrings("ISAMSDEConnectionString").ConnectionString & "Database=" & database & ";"
        Using conn As New SqlConnection(cs)
            conn.Open()
            Dim cmd As New SqlCommand(sql, conn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Makes the ISA log database for that day and number, with rows of user, host, bytes received
    ''' and bytes sent; an existing one is left as it is.
    ''' </summary>
    Function MakeLog(ByVal day As Date, ByVal number As Integer, ByVal ParamArray rows As Object()) As String
        Dim name As String = "ISALOG_" & day.ToString("yyyyMMdd") & "_WEB_" & number.ToString("000")
        If New Stats2("").Databases().Contains(name) Then Return name
        Execute("master", "CREATE DATABASE " & name)
        Execute(name, "CREATE TABLE WebProxyLog (ClientUserName nvarchar(255), DestHost nvarchar(255), bytesrecvd bigint, bytessent bigint)")
        For i As Integer = 0 To rows.Length - 1 Step 4
            Execute(name, "INSERT INTO WebProxyLog VALUES (@p0, @p1, @p2, @p3)", rows(i), rows(i + 1), rows(i + 2), rows(i + 3))
        Next
        Return name
    End Function

    ''' <summary>
    ''' Installs the statistics database named in App.config, where the import writes, and empties it.
    ''' </summary>
    Sub FreshStatistics()
        If New Settings().Read().First Then
            Using f As New frmMain
                f.Show()
            End Using
        End If
        Call New frmInstallDatabase().Install(ConfigurationManager.ConnectionStrings("ISAStatsConnectionString").ConnectionString)
        Dim d As New Data
        d.NonQuery("DELETE FROM Stats")
        d.NonQuery("DELETE FROM Clients")
        d.NonQuery("DELETE FROM Sites")
    End Sub

    Sub Import(ByVal ParamArray databases As String())
        Using f As New frmImportLogs
            For Each db As String In databases
                f.WriteStats(db)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The rows of the report grid that the ReportViewer stand-in shows for a data set other than
    ''' LogStats (the period's total), as text.
    ''' </summary>
    Function ReportRows(ByVal viewer As Control, ByVal column As String) As String()
        Dim grids As New List(Of DataGridView)
        Dim walk As Action(Of Control) = Sub(c)
                                             If TypeOf c Is DataGridView Then grids.Add(c)
                                             For Each child As Control In c.Controls
                                                 walk(child)
                                             Next
                                         End Sub
        walk(viewer)
        Dim grid As DataGridView = grids.First(Function(g) g.Columns.Contains(column) AndAlso Not g.Columns.Contains("TrafficSum"))
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(column).FormattedValue)).ToArray
    End Function

    Function ListColumn(ByVal list As ListView, ByVal column As Integer) As String()
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(column).Text).ToArray
    End Function
End Module
