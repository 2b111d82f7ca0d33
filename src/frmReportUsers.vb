' Fills a report viewer with per-user traffic statistics and a summary block for a date range.
' Each View overload binds a UsersStats list to one binding source and a LogStats summary to
' another, then refreshes the viewer. The first overload builds and formats the list itself, while
' the other two take a prepared list and set the site name.
Imports Microsoft.Reporting.WinForms
Public Class frmReportUsers


    Private Sub frmReportUsers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    ''' <summary>
    ''' Gets users sorted by traffic, turns each byte count into display text with Bytes, and adds
    ''' each user's share of the summed bytes.
    ''' </summary>
    Public Sub View(ByVal DateFrom As DateTime, ByVal DateTo As DateTime)
        Dim r As New Reports
        Dim lst As List(Of UsersStats) = New List(Of UsersStats)
        lst = r.UsersSortByTraf(DateFrom, DateTo, 0)
        Dim BytesSum As Long = 0
        For i As Integer = 0 To lst.Count - 1
            BytesSum += lst(i).BytesSum
        Next
        Dim PercentPerByte As Single
        ' With 2,000,000 bytes in total, PercentPerByte is 0.00005, so a user with 500,000 bytes
        ' shows 25.00.
        PercentPerByte = 100 / BytesSum

        For i As Integer = 0 To lst.Count - 1
            lst(i).BytesRcvdString = Bytes(lst(i).BytesRcvd)
            lst(i).BytesSentString = Bytes(lst(i).BytesSent)
            lst(i).BytesSumString = Bytes(lst(i).BytesSum)
            ' The "0.00" format rounds the share to two decimal places.
            lst(i).PercentString = Format(PercentPerByte * lst(i).BytesSum, "0.00")
        Next

        UsersStatsBindingSource.DataSource = lst

        Dim LogStats As LogStats
        LogStats = New LogStats
        LogStats.DateFrom = DateFrom
        LogStats.DateTo = DateTo
        ' The summary total comes from a separate Traffic query over the range, not from the
        ' BytesSum added up above.
        LogStats.TrafficSum = Bytes(r.Traffic(DateFrom, DateTo).BytesSum)
        LogStatsBindingSource.DataSource = LogStats
        ReportViewer1.RefreshReport()


    End Sub

    ''' <summary>
    ''' Binds the given list as it is, without filling the string or percentage fields the first
    ''' overload sets, and labels the site as All.
    ''' </summary>
    Public Sub View(ByVal DateFrom As DateTime, ByVal DateTo As DateTime, ByVal lst As List(Of UsersStats))
        Dim r As New Reports
        UsersStatsBindingSource.DataSource = lst

        Dim LogStats As LogStats = New LogStats
        LogStats.DateFrom = DateFrom
        LogStats.DateTo = DateTo
        LogStats.SiteName = "All"
        LogStats.TrafficSum = Bytes(r.Traffic(DateFrom, DateTo).BytesSum)
        LogStatsBindingSource.DataSource = LogStats
        ReportViewer1.RefreshReport()

    End Sub

    ''' <summary>
    ''' Like the overload above, except the total comes from TrafficBySites for HostName and that
    ''' name is shown as the site.
    ''' </summary>
    Public Sub View(ByVal DateFrom As DateTime, ByVal DateTo As DateTime, ByVal lst As List(Of UsersStats), ByVal HostName As String)
        Dim r As New Reports
        UsersStatsBindingSource.DataSource = lst

        Dim LogStats As LogStats = New LogStats
        LogStats.DateFrom = DateFrom
        LogStats.DateTo = DateTo
        LogStats.SiteName = HostName
        LogStats.TrafficSum = Bytes(r.TrafficBySites(DateFrom, DateTo, HostName))

        LogStatsBindingSource.DataSource = LogStats
        ReportViewer1.RefreshReport()
    End Sub

End Class
