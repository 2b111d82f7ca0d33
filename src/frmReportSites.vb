''' <summary>
''' Fills ReportViewer1 with per-site traffic for a date range, plus a LogStats header holding the
''' range, a client name and the total traffic. The two-argument View fetches sites through
''' SitesSortByTraf, sums their BytesSum and sets each site's percentage to 100 / total × its bytes,
''' formatted to two decimals. For example, a site with 1,000 of 4,000 bytes shows as 25.00. It also
''' fills every byte string through Bytes. The overloads that take a list bind it unchanged, so the
''' caller must supply the display strings. The three-argument View labels the client "All" and
''' totals with Traffic, while the four-argument View totals with TrafficByUsers for the named
''' client.
''' </summary>
Public Class frmReportSites

    Private Sub frmReportSites_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Sub View(ByVal DateFrom As DateTime, ByVal DateTo As DateTime)
        Dim r = New Reports
        Dim lst As New List(Of SitesStats)
        lst = r.SitesSortByTraf(DateFrom, DateTo, 0)
        Dim Sum_Size As Long = 0
        For t = 0 To lst.Count - 1
            Sum_Size += lst(t).BytesSum
        Next
        Dim PercentPerByte As Single = 100.0 / Sum_Size
        For t = 0 To lst.Count - 1
            lst(t).BytesRcvdString = Bytes(lst(t).BytesRcvd)
            lst(t).BytesSentString = Bytes(lst(t).BytesSent)
            lst(t).BytesSumString = Bytes(lst(t).BytesSum)
            lst(t).PercentString = Format(PercentPerByte * lst(t).BytesSum, "0.00")
        Next
        SitesStatsBindingSource.DataSource = lst

        Dim log = New LogStats
        log.DateFrom = DateFrom
        log.DateTo = DateTo
        log.TrafficSum = Bytes(r.Traffic(DateFrom, DateTo).BytesSum)
        LogStatsBindingSource.DataSource = log
        ReportViewer1.RefreshReport()
    End Sub

    Sub View(ByVal DateFrom As DateTime, ByVal DateTo As DateTime, ByVal lst As List(Of SitesStats))
        Dim r = New Reports
        SitesStatsBindingSource.DataSource = lst

        Dim log = New LogStats
        log.DateFrom = DateFrom
        log.DateTo = DateTo
        log.ClientName = "All"
        log.TrafficSum = Bytes(r.Traffic(DateFrom, DateTo).BytesSum)
        LogStatsBindingSource.DataSource = log
        ReportViewer1.RefreshReport()
    End Sub

    Sub View(ByVal DateFrom As DateTime, ByVal DateTo As DateTime, ByVal lst As List(Of SitesStats), ByVal ClientName As String)
        Dim r = New Reports
        SitesStatsBindingSource.DataSource = lst

        Dim log = New LogStats
        log.DateFrom = DateFrom
        log.DateTo = DateTo
        log.ClientName = ClientName
        log.TrafficSum = Bytes(r.TrafficByUsers(DateFrom, DateTo, ClientName))
        LogStatsBindingSource.DataSource = log
        ReportViewer1.RefreshReport()
    End Sub
End Class
