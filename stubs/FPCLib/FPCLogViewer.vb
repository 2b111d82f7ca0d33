' Stand-in for FPCLib's log viewer: the online web proxy log of an array, read from its
' WebProxyLog.txt (one entry a line: time, user, host, URL, bytes received, bytes sent, tab-separated).
Imports System.Text.RegularExpressions

Namespace FPCLib

    Public Enum FpcFilterType
        fpcNoFilterType = 0
    End Enum

    ''' <summary>
    ''' These enums hold only the members this program uses, whereas FPCLib's own filter enums
    ''' define many more criteria and conditions.
    ''' </summary>
    Public Enum FpcFilterCriteria
        fpcFilterByClientUserName = 0
        fpcFilterByDestHost = 1
    End Enum

    Public Enum FpcFilterCondition
        fpcContains = 0
    End Enum

    Public Class FPCLogViewer
        Private _LogContentOnline As FPCLogContent

        Friend Sub New(ByVal LogFile As String)
            _LogContentOnline = New FPCLogContent(LogFile)
        End Sub

        Public ReadOnly Property LogContentOnline As FPCLogContent
            Get
                Return _LogContentOnline
            End Get
        End Property
    End Class

    Public Class FPCFilterExpressions
        Private _FilterType As FpcFilterType
        Friend Criteria As New List(Of FpcFilterCriteria)
        Friend Patterns As New List(Of Regex)

        Public Property FilterType As FpcFilterType
            Get
                Return _FilterType
            End Get
            Set(ByVal value As FpcFilterType)
                _FilterType = value
            End Set
        End Property

        ''' <summary>
        ''' fpcContains: the name matches when it contains the text, where % stands for any run of
        ''' characters and _ for one character; case-insensitive.
        ''' </summary>
        Public Sub AddStringFilter(ByVal Criteria As FpcFilterCriteria, ByVal Condition As FpcFilterCondition, ByVal Value As String)
            ' The Condition argument is ignored, so every filter is a contains match whatever
            ' condition is passed, unlike FPCLib, where the condition chooses the comparison.
            Dim pattern As String = Regex.Escape(Value).Replace("%", ".*").Replace("_", ".")
            Me.Criteria.Add(Criteria)
            Patterns.Add(New Regex(pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline))
        End Sub
    End Class

    Public Class FPCLogContent
        Private _LogFile As String
        Private _Filter As FPCFilterExpressions

        Friend Sub New(ByVal LogFile As String)
            _LogFile = LogFile
        End Sub

        ''' <summary>
        ''' Remembers the filters; MaxEntries is not used.
        ''' </summary>
        Public Sub ExecuteQuery(ByVal Filter As FPCFilterExpressions, Optional ByVal MaxEntries As Integer = 0)
            _Filter = Filter
        End Sub

        ''' <summary>
        ''' The Index-th (1-based) entry that matches all filters. The file is read again on each
        ''' try, so lines appended after ExecuteQuery count; when there is no such entry yet, waits
        ''' up to about a second for one, then returns Nothing. Outside a query, Nothing.
        ''' </summary>
        Public Function Item(ByVal Index As Integer) As FPCLogEntry
            If _Filter Is Nothing Then Return Nothing
            For tries As Integer = 0 To 10
                Dim entry As FPCLogEntry = FindEntry(Index)
                If entry IsNot Nothing Then Return entry
                If tries < 10 Then Threading.Thread.Sleep(100)
            Next
            Return Nothing
        End Function

        Public Sub EndQuery()
            _Filter = Nothing
        End Sub

        Private Function FindEntry(ByVal Index As Integer) As FPCLogEntry
            If Not IO.File.Exists(_LogFile) Then Return Nothing
            Dim count As Integer = 0
            Using stream As New IO.FileStream(_LogFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Using reader As New IO.StreamReader(stream)
                    Dim line As String = reader.ReadLine()
                    While line IsNot Nothing
                        Dim f() As String = line.Split(ControlChars.Tab)
                        If f.Length >= 6 AndAlso Matches(f(1), f(2)) Then
                            count += 1
                            If count = Index Then
                                Return New FPCLogEntry(f(0), f(1), f(2), f(3), CLng(f(4)), CLng(f(5)))
                            End If
                        End If
                        line = reader.ReadLine()
                    End While
                End Using
            End Using
            Return Nothing
        End Function

        Private Function Matches(ByVal User As String, ByVal Host As String) As Boolean
            For i As Integer = 0 To _Filter.Criteria.Count - 1
                Dim text As String = If(_Filter.Criteria(i) = FpcFilterCriteria.fpcFilterByClientUserName, User, Host)
                If Not _Filter.Patterns(i).IsMatch(text) Then Return False
            Next
            Return True
        End Function
    End Class

    Public Class FPCLogEntry
        Private _LogTime As String
        Private _ClientUserName As String
        Private _DestHost As String
        Private _URL As String
        Private _BytesReceived As Long
        Private _BytesSent As Long

        Friend Sub New(ByVal LogTime As String, ByVal ClientUserName As String, ByVal DestHost As String, ByVal URL As String, ByVal BytesReceived As Long, ByVal BytesSent As Long)
            _LogTime = LogTime
            _ClientUserName = ClientUserName
            _DestHost = DestHost
            _URL = URL
            _BytesReceived = BytesReceived
            _BytesSent = BytesSent
        End Sub

        Public ReadOnly Property LogTime As String
            Get
                Return _LogTime
            End Get
        End Property

        Public ReadOnly Property ClientUserName As String
            Get
                Return _ClientUserName
            End Get
        End Property

        Public ReadOnly Property DestHost As String
            Get
                Return _DestHost
            End Get
        End Property

        Public ReadOnly Property URL As String
            Get
                Return _URL
            End Get
        End Property

        Public ReadOnly Property BytesReceived As Long
            Get
                Return _BytesReceived
            End Get
        End Property

        Public ReadOnly Property BytesSent As Long
            Get
                Return _BytesSent
            End Get
        End Property
    End Class

End Namespace
