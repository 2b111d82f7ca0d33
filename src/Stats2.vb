' Queries one web proxy log database, chosen at construction, for user names, host names and
' traffic totals per user-and-host pair. The constructor reads the base connection string from
' application configuration and, when given a database name, appends it and keeps a slice of that
' name in LogDate. Databases lists candidate log databases, while UsersNames, SitesNames and Stats
' each open a connection, run one GROUP BY over WebProxyLog and map rows by position.
Imports System.Data.SqlClient
Imports System.Configuration

Public Class Stats2
    ''' <summary>
    ''' Unlike Stats.SitesStats, each row is one user-and-host pair and has no total field.
    ''' </summary>
    Structure SitesStats
        Dim ClientUserName As String
        Dim DestHost As String
        Dim BytesRecvd As Long
        Dim BytesSent As Long
    End Structure

    Private connectionString As String
    Private LogDate As String

    ''' <summary>
    ''' An empty Database leaves the configured string unchanged and LogDate Nothing.
    ''' </summary>
    Sub New(ByVal Database As String)
        Me.connectionString = ConfigurationManager.ConnectionStrings.Item("ISAMSDEConnectionString").ConnectionString

        If Database <> "" Then
            ' Takes the eight characters starting at index 7, so a name shorter than 15 characters
            ' throws ArgumentOutOfRangeException.
            LogDate = Database.Substring(7, 8)
            ' The keyword is appended directly, so the configured string must end with a semicolon
            ' for Database to parse as a separate setting.
            Me.connectionString = Me.connectionString & "Database=" & Database & ";"
        End If
    End Sub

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
    ''' Distinct host names with no ORDER BY, the host counterpart of UsersNames.
    ''' </summary>
    Function SitesNames() As List(Of String)
        Dim sql As String = "SELECT DestHost FROM WebProxyLog GROUP BY DestHost"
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
            SitesNames = Result
        End Using
    End Function

    ''' <summary>
    ''' No ORDER BY, so pairs arrive in server order; callers that need a sort must do it
    ''' themselves.
    ''' </summary>
    Function Stats() As List(Of SitesStats)
        Dim sql As String = "SELECT ClientUserName, DestHost, SUM(bytesrecvd) AS sumbytesrecvd, SUM(bytessent) AS sumbytessent FROM WebProxyLog GROUP BY ClientUserName, DestHost"
        Dim Result As List(Of SitesStats)

        Result = New List(Of SitesStats)

        Using sqlConnection As New SqlConnection(connectionString)
            Dim sqlCommand As New SqlCommand(sql, sqlConnection)
            sqlConnection.Open()
            Dim dr As SqlDataReader = sqlCommand.ExecuteReader
            While dr.Read
                Dim ss As New SitesStats
                ss.ClientUserName = CStr(dr.Item(0))
                ss.DestHost = CStr(dr.Item(1))
                ss.BytesRecvd = CLng(dr.Item(2))
                ss.BytesSent = CLng(dr.Item(3))
                Result.Add(ss)
            End While
            dr.Close()
        End Using

        Return Result
    End Function

End Class
