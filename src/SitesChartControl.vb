' Fetches per-site traffic for a date range from Reports and hands each site's host name and byte
' total to the embedded chart as one item.
Imports ISA.Reporter.FPClass
Imports FPCLib
Imports FPCLib.FPC
Imports Microsoft.ApplicationBlocks.ReportingServices


Public Class SitesChartControl


    Public Sub View(ByVal datFrom As Date, ByVal datTo As Date)

        Dim Reports As New Reports
        Dim Sites As New List(Of SitesStats)
        Sites = Reports.SitesSortByTraf(datFrom, datTo, 0)
        ' Returns with the chart untouched when no list comes back.
        If IsNothing(Sites) Then Exit Sub
        Dim charts As New List(Of ChartControl.ChartItems)
        For i As Integer = 0 To Sites.Count - 1
            Dim val As New ChartControl.ChartItems
            val.Text = Sites(i).HostName
            val.Value = Sites(i).BytesSum
            charts.Add(val)
        Next
        Me.ChartControl1.View(charts)
    End Sub
End Class
