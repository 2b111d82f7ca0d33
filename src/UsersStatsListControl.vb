' Lists per-user traffic for a date range, either across all sites or for one site, and lets the
' user sort, pick and print the rows. Both View overloads fetch the rows, total their bytes, and
' build one row per user whose subitems keep formatted text for display and the raw number in Tag.
' View also records the period and site in private fields, which the print handler later reads
' along with the row Tags to rebuild the report data. Selecting a row raises Selected with the
' client name.
Imports ISA.Reporter.FPClass
Imports FPCLib
Imports FPCLib.FPC
Imports Microsoft.ApplicationBlocks.ReportingServices

Public Class UsersStatsListControl

    Public Event Selected(ByVal ClientName As String)

    ''' <summary>
    ''' Shared sorter attached to the list on load; column clicks set its column before re-sorting.
    ''' </summary>
    Private Comparer As New ListViewItemComparer
    ''' <summary>
    ''' Remembered by the last View call so printing reports the same period; an empty host name
    ''' means the all-sites report.
    ''' </summary>
    Private _datFrom As Date, _datTo As Date, _HostName As String
    Private _UsersLike As String

    Public Sub ClearView()
        ListView1.Items.Clear()
        lblSummary.Text = ""
    End Sub
    Public Sub View(ByVal datFrom As Date, ByVal datTo As Date, ByVal UsersLike As String, ByVal Top As Integer, ByVal Field As Integer)
        _datFrom = datFrom
        _datTo = datTo
        ' Cleared so a print after this overload uses the report without a site.
        _HostName = ""
        ' Disabled until rows exist; if no list comes back the list stays empty, the summary keeps
        ' its old text and printing stays off.
        btnPrint.Enabled = False
        Dim Reports As New Reports
        ListView1.Items.Clear()
        Dim Users As New List(Of UsersStats)
        Dim i As Integer
        Users = Reports.Users(datFrom, datTo, UsersLike, Top, Field)
        If IsNothing(Users) Then Exit Sub
        ' First pass totals every user's bytes so each row's share can be computed in the second
        ' pass.
        Dim BytesSum As Long = 0
        For i = 0 To Users.Count - 1
            BytesSum += Users(i).BytesSum
        Next
        ' Scales each user's bytes to a share of the total. For example, with a total of 400 bytes
        ' PercentPerByte is 0.25, so a user with 100 bytes shows 25.00.
        Dim PercentPerByte As Single = 100 / BytesSum
        For i = 0 To Users.Count - 1
            Dim Item As New ListViewItem
            With Item
                .Text = Users(i).ClientName
                .Tag = Users(i).ClientName
                Dim sub1 As New ListViewItem.ListViewSubItem
                sub1.Text = Converting.Bytes(Users(i).BytesRcvd)
                ' Tag keeps the raw byte count, which the print handler reads back with CLng,
                ' while Text holds the formatted size.
                sub1.Tag = Users(i).BytesRcvd
                .SubItems.Add(sub1)
                Dim sub2 As New ListViewItem.ListViewSubItem
                sub2.Text = Converting.Bytes(Users(i).BytesSent)
                sub2.Tag = Users(i).BytesSent
                .SubItems.Add(sub2)
                Dim sub3 As New ListViewItem.ListViewSubItem
                sub3.Text = Converting.Bytes(Users(i).BytesSum)
                sub3.Tag = Users(i).BytesSum
                .SubItems.Add(sub3)
                Dim sub4 As New ListViewItem.ListViewSubItem
                sub4.Text = Format(PercentPerByte * Users(i).BytesSum, "0.00")
                ' Tag holds the unrounded share; printing uses the two-decimal Text instead.
                sub4.Tag = PercentPerByte * Users(i).BytesSum
                .SubItems.Add(sub4)
                .ImageIndex = 0
            End With
            ListView1.Items.Add(Item)
        Next
        lblSummary.Text = "Users: " & Users.Count.ToString : lblSummary.Text += "; "
        lblSummary.Text += "Traffic: " & Converting.Bytes(BytesSum)
        ' A width of -1 sizes the name column to its widest item.
        ListView1.Columns(0).Width = -1
        If ListView1.Items.Count > 0 Then btnPrint.Enabled = True
    End Sub
    ''' <summary>
    ''' Same as the other overload but restricted to one site, whose name is kept for printing.
    ''' </summary>
    Public Sub View(ByVal datFrom As Date, ByVal datTo As Date, ByVal SiteName As String, ByVal UsersLike As String, ByVal Top As Integer, ByVal Field As Integer)
        _datFrom = datFrom
        _datTo = datTo
        _HostName = SiteName
        btnPrint.Enabled = False
        Dim Reports As New Reports
        ListView1.Items.Clear()
        Dim Users As New List(Of UsersStats)
        Dim i As Integer
        Users = Reports.UsersByHost(datFrom, datTo, SiteName, UsersLike, Top, Field)
        If IsNothing(Users) Then Exit Sub
        Dim BytesSum As Long = 0
        For i = 0 To Users.Count - 1
            BytesSum += Users(i).BytesSum
        Next
        Dim PercentPerByte As Single = 100 / BytesSum
        For i = 0 To Users.Count - 1
            Dim Item As New ListViewItem
            With Item
                .Text = Users(i).ClientName
                .Tag = Users(i).ClientName
                Dim sub1 As New ListViewItem.ListViewSubItem
                sub1.Text = Converting.Bytes(Users(i).BytesRcvd)
                sub1.Tag = Users(i).BytesRcvd
                .SubItems.Add(sub1)
                Dim sub2 As New ListViewItem.ListViewSubItem
                sub2.Text = Converting.Bytes(Users(i).BytesSent)
                sub2.Tag = Users(i).BytesSent
                .SubItems.Add(sub2)
                Dim sub3 As New ListViewItem.ListViewSubItem
                sub3.Text = Converting.Bytes(Users(i).BytesSum)
                sub3.Tag = Users(i).BytesSum
                .SubItems.Add(sub3)
                Dim sub4 As New ListViewItem.ListViewSubItem
                sub4.Text = Format(PercentPerByte * Users(i).BytesSum, "0.00")
                sub4.Tag = PercentPerByte * Users(i).BytesSum
                .SubItems.Add(sub4)
                .ImageIndex = 0
            End With
            ListView1.Items.Add(Item)
        Next
        lblSummary.Text = "Users: " & Users.Count.ToString : lblSummary.Text += "; "
        lblSummary.Text += "Traffic: " & Converting.Bytes(BytesSum)
        ListView1.Columns(0).Width = -1
        If ListView1.Items.Count > 0 Then btnPrint.Enabled = True
    End Sub
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim x As Integer
        ' The header icon reflects the comparer's SortAscending after the column is set: image 1
        ' for false, image 2 for true, with all other headers cleared.
        Comparer.ColumnIndex = e.Column
        For x = 0 To ListView1.Columns.Count - 1
            ListView1.Columns(x).ImageIndex = -1
        Next
        Select Case Comparer.SortAscending
            Case False
                ListView1.Columns(e.Column).ImageIndex = 1
            Case True
                ListView1.Columns(e.Column).ImageIndex = 2
        End Select
        ListView1.Sort()
    End Sub
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ' Selection changes also fire when a row is deselected; the event is raised only while a
        ' row remains selected, carrying the first selected row's text, which is the client name.
        If ListView1.SelectedItems.Count > 0 Then
            RaiseEvent Selected(ListView1.SelectedItems(0).Text)
        End If
    End Sub
    Private Sub UsersStatsListControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ListView1.ListViewItemSorter = Comparer
        ' Column 0 starts with image 2, the same icon used when SortAscending is true.
        ListView1.Columns(0).ImageIndex = 2
    End Sub
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim Print As New frmReportUsers
        Dim Stat As New List(Of UsersStats)
        ' Rows are copied in their current display order, so the printed report follows the user's
        ' sort.
        For i As Integer = 0 To ListView1.Items.Count - 1
            Dim StatItem As New UsersStats
            StatItem.ClientName = ListView1.Items(i).Text
            StatItem.BytesRcvd = CLng(ListView1.Items(i).SubItems(1).Tag)
            StatItem.BytesRcvdString = ListView1.Items(i).SubItems(1).Text
            StatItem.BytesSent = CLng(ListView1.Items(i).SubItems(2).Tag)
            StatItem.BytesSentString = ListView1.Items(i).SubItems(2).Text
            StatItem.BytesSum = CLng(ListView1.Items(i).SubItems(3).Tag)
            StatItem.BytesSumString = ListView1.Items(i).SubItems(3).Text
            StatItem.PercentString = ListView1.Items(i).SubItems(4).Text
            Stat.Add(StatItem)
        Next
        ' A site name chooses the per-site report overload.
        If _HostName <> "" Then
            Print.View(_datFrom, _datTo, Stat, _HostName)
        Else
            Print.View(_datFrom, _datTo, Stat)
        End If
        ' The form is shown modally and disposed once closed.
        Print.ShowDialog()
        Print.Dispose()
    End Sub

End Class
