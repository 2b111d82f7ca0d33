''' <summary>
''' Fills the report viewer's three binding sources for a date range from one Reports instance, user
''' and site lists each requested with 10, plus a LogStats whose TrafficSum is Converting.Bytes of
''' the range's BytesSum, then refreshes the report.
''' </summary>
Public Class frmReportMain
    Private Sub frmReportMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Sub View(ByVal DateFrom As Date, ByVal DateTo As Date)
        Dim LogStats As LogStats

        Dim r As New Reports

        UsersStatsBindingSource.DataSource = r.UsersSortByTraf(DateFrom, DateTo, 10)
        SitesStatsBindingSource.DataSource = r.SitesSortByTraf(DateFrom, DateTo, 10)

        LogStats = New ISAStats.LogStats
        LogStats.DateFrom = DateFrom
        LogStats.DateTo = DateTo
        LogStats.TrafficSum = Converting.Bytes(r.Traffic(DateFrom, DateTo).BytesSum)
        LogStatsBindingSource.DataSource = LogStats

        ReportViewer1.RefreshReport()
    End Sub
End Class
