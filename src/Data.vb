' Runs SQL Server commands with a connection string taken from Settings when the object is built.
' Each method creates its own connection inside a Using block, so nothing stays open between calls
' and the methods can be called in any order. Query returns the rows as a DataSet, QueryScalar
' returns the first column of the first row, and NonQuery returns the affected-row count. The
' overloads that take a Hashtable copy each entry into a command parameter, using the key as the
' name and the value as the value.
Imports System.Data.SqlClient

Public Class Data
    Private connectionString As String
    Public Sub New()
        Dim stng As New Settings
        Dim opt As Settings.Props
        opt = stng.Read
        ' When the setting is empty the field stays Nothing, and every method below then has no
        ' connection string to open with.
        If opt.ISAStatsConnectionString <> "" Then
            connectionString = opt.ISAStatsConnectionString
        End If
    End Sub

    'read query
    Public Function Query(ByVal QueryString As String) As DataSet
        Dim Result As DataSet = New DataSet
        Using dbConnection As SqlConnection = New SqlConnection(connectionString)
            Dim selectCommand As SqlCommand = New SqlCommand
            selectCommand.CommandText = QueryString
            selectCommand.Connection = dbConnection
            Dim adapter As SqlDataAdapter = New SqlDataAdapter
            adapter.SelectCommand = selectCommand
            ' No Open call is needed here: Fill opens the closed connection for the duration of
            ' the fill and closes it again.
            adapter.Fill(Result)
        End Using 'dbConnection
        Return Result
    End Function

    Public Function Query(ByVal QueryString As String, ByVal dbParam As Hashtable) As DataSet
        Dim Result As DataSet = New DataSet
        Using dbConnection As SqlConnection = New SqlConnection(connectionString)
            Dim selectCommand As SqlCommand = New SqlCommand
            selectCommand.CommandText = QueryString
            selectCommand.Connection = dbConnection
            selectCommand.CommandType = CommandType.Text
            Dim l As IDictionaryEnumerator
            l = dbParam.GetEnumerator
            ' Parameters are matched to the query text by name, so the Hashtable's unordered
            ' enumeration does not matter; a key such as "@id" must appear in QueryString.
            While l.MoveNext
                selectCommand.Parameters.Add(l.Key, l.Value)
            End While
            Dim adapter As SqlDataAdapter = New SqlDataAdapter
            adapter.SelectCommand = selectCommand
            adapter.Fill(Result)
        End Using 'dbConnection
        Return Result
    End Function

    Public Function QueryScalar(ByVal QueryString As String) As Object
        ' Open database connection
        Using dbConnection As SqlConnection = New SqlConnection(connectionString)
            Dim selectCommand As SqlCommand = New SqlCommand
            selectCommand.CommandText = QueryString
            selectCommand.Connection = dbConnection
            ' Attempt To Open And Check Connection
            dbConnection.Open()
            Try
                ' ExecuteScalar, unlike Fill, needs an open connection, which is why Open comes
                ' first; it returns Nothing when there are no rows and DBNull when the value is
                ' SQL NULL.
                Return selectCommand.ExecuteScalar()
            Finally
                ' Close Connection
                dbConnection.Close()
            End Try
        End Using
    End Function

    ' Read Query Scalar
    Public Function QueryScalar(ByVal QueryString As String, ByVal dbParam As Hashtable) As Object
        ' Open database connection
        Using dbConnection As SqlConnection = New SqlConnection(connectionString)
            Dim selectCommand As SqlCommand = New SqlCommand
            selectCommand.CommandText = QueryString
            selectCommand.Connection = dbConnection
            selectCommand.CommandType = CommandType.Text
            Dim l As IDictionaryEnumerator
            l = dbParam.GetEnumerator
            While l.MoveNext
                selectCommand.Parameters.Add(l.Key, l.Value)
            End While
            ' Attempt To open And check connection
            dbConnection.Open()
            Try
                Return selectCommand.ExecuteScalar()
            Finally
                ' Close Connection
                dbConnection.Close()
            End Try
        End Using
    End Function

    ' Non Query Action
    Public Function NonQuery(ByVal queryString As String) As Integer
        Dim result As Integer = 0
        Using dbConnection As SqlConnection = New SqlConnection(connectionString)
            Dim updateCommand As SqlCommand = New SqlCommand
            updateCommand.CommandText = queryString
            updateCommand.Connection = dbConnection
            ' Open And Check Connection
            dbConnection.Open()
            Try
                ' A failure passes through Finally to the caller, so result keeps 0 only when
                ' ExecuteNonQuery reports 0 rows; statements with no row count give -1.
                result = updateCommand.ExecuteNonQuery()
            Finally
                ' Close Connection
                dbConnection.Close()
            End Try
        End Using
        Return result
    End Function

    ' Non Query Action
    Public Function NonQuery(ByVal queryString As String, ByVal dbParam As Hashtable) As Integer
        Dim result As Integer = 0
        Using dbConnection As SqlConnection = New SqlConnection(connectionString)
            Dim updateCommand As SqlCommand = New SqlCommand
            updateCommand.CommandText = queryString
            updateCommand.Connection = dbConnection
            updateCommand.CommandType = CommandType.Text
            Dim l As IDictionaryEnumerator
            l = dbParam.GetEnumerator
            While l.MoveNext
                ' Parameters bind by name as in Query; a Nothing dbParam fails at GetEnumerator
                ' before the connection is opened.
                updateCommand.Parameters.Add(l.Key, l.Value)
            End While
            ' Open And Check Connection
            dbConnection.Open()
            Try
                result = updateCommand.ExecuteNonQuery()
            Finally
                ' Close Connection
                dbConnection.Close()
            End Try
        End Using
        Return result
    End Function
End Class
