' Offers the same query, scalar and non-query calls as Data, but all of them share one
' SqlConnection built in the constructor from the application configuration. The caller owns the
' connection's lifetime: Open must come before QueryScalar or NonQuery, and Close after, while
' Query also works on a closed connection. Keeping the connection open lets several commands run
' on it in turn.
Imports System.Configuration
Imports System.Data.SqlClient

Public Class Data2
    Private connectionString As String
    Private dbConnection As System.Data.SqlClient.SqlConnection
    Public Sub New()
        ' If the named entry is missing, ConnectionStrings returns Nothing and reading
        ' ConnectionString throws, so construction fails.
        connectionString = ConfigurationManager.ConnectionStrings("ISAStatsConnectionString").ConnectionString
        dbConnection = New SqlConnection(connectionString)
    End Sub

    Public Sub Open()
        ' Calling Open on a connection that is already open throws, so pair each Open with a
        ' Close.
        dbConnection.Open()
    End Sub

    Public Sub Close()
        ' Close on an already closed connection does nothing.
        dbConnection.Close()
    End Sub

    'read query
    Public Function Query(ByVal QueryString As String) As DataSet
        Dim Result As DataSet = New DataSet
        Dim selectCommand As SqlCommand = New SqlCommand
        selectCommand.CommandText = QueryString
        selectCommand.Connection = dbConnection
        Dim adapter As SqlDataAdapter = New SqlDataAdapter
        adapter.SelectCommand = selectCommand
        ' Fill opens a closed connection and closes it again afterwards, but leaves an open one
        ' open, so Query works before or after Open.
        adapter.Fill(Result)
        Return Result
    End Function

    Public Function Query(ByVal QueryString As String, ByVal dbParam As Hashtable) As DataSet
        Dim Result As DataSet = New DataSet
        Dim selectCommand As SqlCommand = New SqlCommand
        selectCommand.CommandText = QueryString
        selectCommand.Connection = dbConnection
        selectCommand.CommandType = CommandType.Text
        Dim l As IDictionaryEnumerator
        l = dbParam.GetEnumerator
        While l.MoveNext
            ' Parameters bind by name, so each key must match a name such as "@id" used in
            ' QueryString.
            selectCommand.Parameters.Add(l.Key, l.Value)
        End While
        Dim adapter As SqlDataAdapter = New SqlDataAdapter
        adapter.SelectCommand = selectCommand
        adapter.Fill(Result)
        Return Result
    End Function

    Public Function QueryScalar(ByVal QueryString As String) As Object
        Dim selectCommand As SqlCommand = New SqlCommand
        selectCommand.CommandText = QueryString
        selectCommand.Connection = dbConnection
        ' Any failure, a closed connection included, reaches the caller; Nothing means no rows.
        Return selectCommand.ExecuteScalar()
    End Function

    ' Read Query Scalar
    Public Function QueryScalar(ByVal QueryString As String, ByVal dbParam As Hashtable) As Object
        Dim selectCommand As SqlCommand = New SqlCommand
        selectCommand.CommandText = QueryString
        selectCommand.Connection = dbConnection
        selectCommand.CommandType = CommandType.Text
        Dim l As IDictionaryEnumerator
        l = dbParam.GetEnumerator
        While l.MoveNext
            selectCommand.Parameters.Add(l.Key, l.Value)
        End While
        ' As above: errors reach the caller, and only an empty result comes back as Nothing.
        Return selectCommand.ExecuteScalar()
    End Function

    ' Non Query Action
    Public Function NonQuery(ByVal queryString As String) As Integer
        Dim updateCommand As SqlCommand = New SqlCommand
        updateCommand.CommandText = queryString
        updateCommand.Connection = dbConnection
        ' Any failure reaches the caller; 0 means a statement that changed no rows.
        Return updateCommand.ExecuteNonQuery()
    End Function

    ' Non Query Action
    Public Function NonQuery(ByVal queryString As String, ByVal dbParam As Hashtable) As Integer
        Dim updateCommand As SqlCommand = New SqlCommand
        updateCommand.CommandText = queryString
        updateCommand.Connection = dbConnection
        ' Unlike the single-argument overload, this one sets CommandType explicitly, though Text
        ' is also the default.
        updateCommand.CommandType = CommandType.Text
        Dim l As IDictionaryEnumerator
        l = dbParam.GetEnumerator
        While l.MoveNext
            updateCommand.Parameters.Add(l.Key, l.Value)
        End While
        ' As above: a failure reaches the caller, so it is not taken for zero rows affected.
        Return updateCommand.ExecuteNonQuery()
    End Function
End Class
