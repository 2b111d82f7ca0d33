Imports System.Configuration
Imports System.Data.SqlClient

''' <summary>
''' Creates the statistics database and its tables where absent, and keeps the connection string
''' in Settings, where Data reads it.
''' </summary>
Public Class frmInstallDatabase
    Private Sub frmInstallDatabase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim p As Settings.Props = New Settings().Read
        ' A saved connection string wins; otherwise the application configuration's entry is
        ' offered.
        If p.ISAStatsConnectionString <> "" Then
            txtConnectionString.Text = p.ISAStatsConnectionString
        Else
            txtConnectionString.Text = ConfigurationManager.ConnectionStrings("ISAStatsConnectionString").ConnectionString
        End If
    End Sub

    Private Sub btnInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstall.Click
        Try
            Install(txtConnectionString.Text)
            lblStatus.Text = "The database is installed."
        Catch ex As Exception
            ' Cleared so that an earlier success message does not remain after a failure.
            lblStatus.Text = ""
            Messages.ErrorMessage(Me.Text, ex.Message, ex.ToString)
        End Try
    End Sub

    Public Sub Install(ByVal ConnectionString As String)
        Dim csb As New SqlConnectionStringBuilder(ConnectionString)
        Dim database As String = csb.InitialCatalog
        ' The target database may not exist yet, so the check and the CREATE DATABASE run against
        ' master.
        csb.InitialCatalog = "master"
        Using conn As New SqlConnection(csb.ConnectionString)
            conn.Open()
            Dim exists As New SqlCommand("SELECT COUNT(*) FROM master..sysdatabases WHERE name=@Name", conn)
            exists.Parameters.AddWithValue("@Name", database)
            ' A database name cannot be a parameter, so it goes in as a bracketed identifier.
            If CInt(exists.ExecuteScalar()) = 0 Then
                ' Closing brackets are doubled inside the identifier, so a name a]b becomes
                ' [a]]b].
                Dim create As New SqlCommand("CREATE DATABASE [" & database.Replace("]", "]]") & "]", conn)
                create.ExecuteNonQuery()
            End If
        End Using

        Dim stng As New Settings
        Dim p As Settings.Props = stng.Read
        p.ISAStatsConnectionString = ConnectionString
        ' The connection string is saved before the table step, since the tables are created
        ' through Data rather than through this connection.
        stng.Save(p)

        Dim d As New Data
        Dim tables As New Hashtable
        tables.Add("Clients", "CREATE TABLE Clients (ClientId uniqueidentifier NOT NULL DEFAULT NEWID() PRIMARY KEY, ClientName nvarchar(255) NOT NULL)")
        tables.Add("Sites", "CREATE TABLE Sites (SiteId uniqueidentifier NOT NULL DEFAULT NEWID() PRIMARY KEY, SiteName nvarchar(255) NOT NULL)")
        tables.Add("Stats", "CREATE TABLE Stats (LogDate datetime NOT NULL, ClientId uniqueidentifier NOT NULL, SiteId uniqueidentifier NOT NULL, BytesRcvd bigint NOT NULL, BytesSent bigint NOT NULL, LogNumber int NOT NULL DEFAULT 0)")
        ' Hashtable enumeration does not follow insertion order, so the tables may be created in
        ' any order; none of them refers to another by a constraint.
        For Each table As DictionaryEntry In tables
            Dim name As New Hashtable
            name.Add("@Name", table.Key)
            ' Only user tables (xtype U) count, and an existing table is left as it is, so running
            ' Install again creates only what is absent.
            If d.QueryScalar("SELECT COUNT(*) FROM sysobjects WHERE name=@Name AND xtype='U'", name) = 0 Then
                d.NonQuery(table.Value)
            End If
        Next
    End Sub
End Class
