''' <summary>
''' Builds a per-day traffic report for one chosen month and shows it in ReportViewer1. On load,
''' ComboBox1 gets every year from Reports.GetMinDate to GetMaxDate with the latest selected, and
''' ComboBox2 gets the localized month names with the current month selected. Button1 disables all
''' three controls before View runs; they stay disabled until RenderingComplete turns them back on,
''' so the month and year cannot change during rendering. View reads the year from ComboBox1.Text
''' and the month from ComboBox2's index plus one. It then queries Traffic for each day from
''' 00:00:00 to 23:59:59 and divides each byte count by 1024², so 2,097,152 bytes shows as 2.0.
''' </summary>
Public Class frmReportMonth

    Sub View()
        Dim r = New Reports
        Dim Year, Month, Day As Integer
        Year = ComboBox1.Text
        Month = ComboBox2.SelectedIndex + 1

        Dim lst As New List(Of ReportMonth)
        For Day = 1 To DateTime.DaysInMonth(Year, Month)
            Dim tr = r.Traffic(New DateTime(Year, Month, Day, 0, 0, 0), New DateTime(Year, Month, Day, 23, 59, 59))
            Dim rt = New ReportMonth
            rt.MonthName = System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(Month)
            rt.MonthName += " " + Year.ToString
            rt.Day = Day
            rt.BytesSum = tr.BytesSum / 1024.0 ^ 2
            rt.BytesSent = tr.BytesSent / 1024.0 ^ 2
            rt.BytesRcvd = tr.BytesRcvd / 1024.0 ^ 2
            lst.Add(rt)
        Next

        ReportMonthBindingSource.DataSource = lst
        ReportViewer1.RefreshReport()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Button1.Enabled = False
        ComboBox1.Enabled = False
        ComboBox2.Enabled = False
        View()
    End Sub

    Private Sub frmReportMonth_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()

        Dim r = New Reports
        Dim DtFrom As DateTime = r.GetMinDate()
        Dim DtTo As DateTime = r.GetMaxDate()
        Dim Year1 As Integer = DtFrom.Year
        Dim Year2 As Integer = DtTo.Year
        For t = Year1 To Year2
            ComboBox1.Items.Add(t)
        Next
        ComboBox1.SelectedIndex = ComboBox1.Items.Count - 1

        ComboBox2.Items.Clear()
        For t = 1 To 12
            ComboBox2.Items.Add(System.Globalization.DateTimeFormatInfo.CurrentInfo.GetMonthName(t))
        Next
        ComboBox2.SelectedIndex = Now.Month - 1
    End Sub

    Private Sub ReportViewer1_RenderingComplete(ByVal sender As System.Object, ByVal e As Microsoft.Reporting.WinForms.RenderingCompleteEventArgs) Handles ReportViewer1.RenderingComplete
        Button1.Enabled = True
        ComboBox1.Enabled = True
        ComboBox2.Enabled = True
    End Sub
End Class
