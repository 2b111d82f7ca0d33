''' <summary>
''' The rules that the reports and the import rest on: Top and order, empty ranges, and the log
''' number of a day's logs.
''' </summary>
Public Class RulesTests
    Private Shared ReadOnly Day As New Date(2021, 9, 14)

    <Fact>
    Public Sub ReportsKeepTheTopRowsInTheChosenOrderAndMask()
        FreshStatistics()
        ' Four users over two hosts; the two numbers after each host are byte counts, and they sum
        ' to 510, 300, 400 and 2.
        Import(MakeLog(Day, 0, "ann", "a.example", 10, 500, "ben", "a.example", 300, 0, "cat", "b.example", 200, 200, "bea", "b.example", 1, 1))
        Dim r As New Reports
        Dim dayEnd As Date = Converting.ToDate(Day)
        ' Top 0 keeps every row, and field 0 orders by name.
        Assert.Equal({"ann", "bea", "ben", "cat"}, r.Users(Day, dayEnd, "%", 0, 0).Select(Function(u) u.ClientName).ToArray)
        ' Field 1 orders by the first count, descending (ben 300, cat 200), and field 2 by the
        ' second count (ann 500, cat 200).
        Assert.Equal({"ben", "cat"}, r.Users(Day, dayEnd, "%", 2, 1).Select(Function(u) u.ClientName).ToArray)
        Assert.Equal({"ann", "cat"}, r.Users(Day, dayEnd, "%", 2, 2).Select(Function(u) u.ClientName).ToArray)
        ' Field 3 orders by the sum, and the b% mask keeps ben (300) and bea (2).
        Assert.Equal({"ben", "bea"}, r.Users(Day, dayEnd, "b%", 0, 3).Select(Function(u) u.ClientName).ToArray)
        ' Site sums: a.example gets 510 + 300 = 810 and b.example gets 400 + 2 = 402.
        Assert.Equal({"a.example"}, r.Sites(Day, dayEnd, "%", 1, 3).Select(Function(s) s.HostName).ToArray)
        Assert.Equal({"cat", "bea"}, r.UsersByHost(Day, dayEnd, "b.example", "%", 0, 3).Select(Function(u) u.ClientName).ToArray)
        Dim sites = r.SitesSortByTraf(Day, dayEnd, 0)
        Assert.Equal({810L, 402L}, sites.Select(Function(s) s.BytesSum).ToArray)
        Assert.Equal(Day, r.GetMinDate())
    End Sub

    <Fact>
    Public Sub EmptyRangesGiveZeroAndAnEmptyTableGivesToday()
        FreshStatistics()
        Dim r As New Reports
        Dim t As Reports.Traffics = r.Traffic(Day, Converting.ToDate(Day))
        Assert.Equal(0L, t.BytesRcvd + t.BytesSent + t.BytesSum)
        Assert.Equal(0L, r.TrafficByUsers(Day, Day, "nobody"))
        Assert.Equal(0L, r.TrafficBySites(Day, Day, "nowhere"))
        Assert.Empty(r.Users(Day, Day, "%", 10, 3))
        ' With no rows, GetMaxDate falls back to today.
        Assert.Equal(Now.Date, r.GetMaxDate().Date)
    End Sub

    <Fact>
    Public Sub ABadStatementOrLogReachesTheReportsAndTheImport()
        FreshStatistics()
        ' SQL errors reach the caller as SqlException from Query, QueryScalar and NonQuery, with
        ' and without parameters.
        Assert.Throws(Of SqlClient.SqlException)(Function() New Data().Query("SELECT * FROM NoSuchTable"))
        Dim d2 As New Data2
        Dim p As New Hashtable From {{"@n", 1}}
        ' Data2 is opened before its calls and closed after them.
        d2.Open()
        Assert.Throws(Of SqlClient.SqlException)(Function() d2.QueryScalar("SELECT * FROM NoSuchTable"))
        Assert.Throws(Of SqlClient.SqlException)(Function() d2.QueryScalar("SELECT * FROM NoSuchTable WHERE n=@n", p))
        Assert.Throws(Of SqlClient.SqlException)(Sub() d2.NonQuery("INSERT INTO NoSuchTable VALUES (1)"))
        Assert.Throws(Of SqlClient.SqlException)(Sub() d2.NonQuery("INSERT INTO NoSuchTable VALUES (@n)", p))
        ' The connection stays usable after the failures: the empty Stats table counts zero.
        Assert.Equal(0, d2.QueryScalar("SELECT COUNT(*) FROM Stats"))
        d2.Close()
        ' A log with a request of unknown size is not skipped in silence: the import shows why.
        Dim log As String = MakeLog(Day.AddDays(2), 0, "eve", "e.example", DBNull.Value, 5)
        Dim shown As Boolean = False
        OnDialog("MessageBoxForm", Sub(m)
                                       shown = True
                                       m.Close()
                                   End Sub)
        Try
            Import(log)
        Finally
            ' Runs whether or not the import throws, and puts zero in place of the null byte count
            ' in that log.
            Execute(log, "UPDATE WebProxyLog SET bytesrecvd = 0 WHERE bytesrecvd IS NULL")
        End Try
        Assert.True(shown)
    End Sub

    <Fact>
    Public Sub AnEarlierLogImportedAfterALaterOneLeavesTheDayAsItIs()
        FreshStatistics()
        Dim later As String = MakeLog(Day.AddDays(1), 1, "dan", "d.example", 700, 7)
        Dim earlier As String = MakeLog(Day.AddDays(1), 0, "dan", "d.example", 100, 1)
        ' The later log (700 + 7) is counted once; the earlier log, which has a lower number, and
        ' the repeat of the later one add nothing, so the day stays at 707.
        Import(later, earlier, later)
        Assert.Equal(707L, New Reports().Traffic(Day.AddDays(1), Converting.ToDate(Day.AddDays(1))).BytesSum)
    End Sub
End Class
