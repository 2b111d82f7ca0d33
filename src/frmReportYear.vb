' Shows a month-by-month traffic report for one year chosen from a combo box. On load, the box is
' filled with every year from the earliest to the latest date Reports returns, and the last year
' is selected. The button disables the controls and builds twelve ReportYear rows. The controls
' are enabled again only when the viewer raises RenderingComplete.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Public Class frmReportYear


    Public Sub View()
        Dim r As New Reports
        ' CType throws if the combo box text is not a whole number.
        Dim year As Integer = CType(ComboBox1.Text, Integer)
        Dim lst As New List(Of ReportYear)
        ' Runs from January to December, so the list is bound in that order.
        For i As Integer = 1 To 12
            ' Each month runs from day one to its last day, so February in a leap year ends on day
            ' 29.
            Dim TrafficByMonth As Reports.Traffics = r.Traffic(New Date(year, i, 1), New Date(year, i, Date.DaysInMonth(year, i)))
            Dim ReportYear As ReportYear
            ReportYear = New ReportYear
            ReportYear.Year = CStr(year)
            ReportYear.MonthName = DateTimeFormatInfo.CurrentInfo.GetMonthName(i)
            ' Dividing by 1024*1024 gives a Double that CType rounds to a whole Long, so 1,572,864
            ' bytes (1.5) becomes 2.
            ReportYear.BytesSum = CType(TrafficByMonth.BytesSum / (1024 * 1024), Long)
            ReportYear.BytesSent = CType(TrafficByMonth.BytesSent / (1024 * 1024), Long)
            ReportYear.BytesRcvd = CType(TrafficByMonth.BytesRcvd / (1024 * 1024), Long)
            lst.Add(ReportYear)
        Next

        ReportYearBindingSource.DataSource = lst
        ReportViewer1.RefreshReport()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Button1.Enabled = False
        ComboBox1.Enabled = False
        View()

    End Sub

    Private Sub frmReportYear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()

        Dim r As New Reports
        Dim DtFrom As DateTime = r.GetMinDate()
        Dim DtTo As DateTime = r.GetMaxDate()

        Dim y1 As Integer = DtFrom.Year
        Dim y2 As Integer = DtTo.Year
        For i As Integer = y1 To y2
            ComboBox1.Items.Add(i)
        Next
        ' Selects the most recent year, which is the last one added.
        ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1

    End Sub


    ''' <summary>
    ''' Enables the controls disabled in Button1_Click again once the report has been drawn.
    ''' </summary>
    Private Sub ReportViewer1_RenderingComplete(ByVal sender As Object, ByVal e As Microsoft.Reporting.WinForms.RenderingCompleteEventArgs) Handles ReportViewer1.RenderingComplete
        Button1.Enabled = True
        ComboBox1.Enabled = True
    End Sub


End Class
