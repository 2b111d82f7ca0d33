''' <summary>
''' Shows per-host traffic totals for a date range in a list, either for all clients or for one
''' client, and lets the user sort it, open or block hosts, and print it. Each View overload asks
''' Reports for the rows and fills the list. It stores the range and the client name, which the
''' print button later reads back. The list's cells keep their raw numbers in Tag, and the print
''' handler reads them from there. Selection changes turn the open and block buttons on or off and
''' raise Selected with a host name.
''' </summary>
Public Class SitesStatsListControl
    Public Event Selected(ByVal SiteName As String)

    ''' <summary>
    ''' Comparer becomes ListView1's sorter in the Load handler, and column clicks change its
    ''' ColumnIndex, so sorting state lives in this one instance.
    ''' </summary>
    Dim Comparer As New ListViewItemComparer
    Dim _datFrom As Date
    Dim _datTo As Date
    ''' <summary>
    ''' An empty _ClientName marks that the all-clients View ran last, and btnPrint_Click picks its
    ''' report overload by this.
    ''' </summary>
    Dim _ClientName As String

    Public Sub ClearView()
        Me.ListView1.Items.Clear()
        Me.lblSummary.Text = ""
    End Sub

    ''' <summary>
    ''' Single-selection view of all clients. It clears _ClientName so printing uses the report
    ''' without a client name.
    ''' </summary>
    Public Sub View(ByVal datFrom As Date, _
                    ByVal datTo As Date, _
                    ByVal HostsLike As String, _
                    ByVal Top As Integer, _
                    ByVal Field As Integer)

        ' The buttons start disabled on every refresh because the old selection is cleared with
        ' the items; only btnPrint is turned back on below.
        Me.btnOpen.Enabled = False
        Me.btnLock.Enabled = False
        Me.btnPrint.Enabled = False
        Me.ListView1.MultiSelect = False

        _datFrom = datFrom
        _datTo = datTo
        _ClientName = ""

        Dim nSum As Long
        Dim PercentPerByte As Single

        Dim Report As New Reports
        Me.ListView1.Items.Clear()
        Dim aStats As New List(Of SitesStats)
        aStats = Report.Sites(datFrom, datTo, HostsLike, Top, Field)
        ' When Reports returns Nothing, the list stays empty with all three buttons off, and
        ' lblSummary is not changed.
        If IsNothing(aStats) Then Exit Sub

        nSum = 0
        For i As Integer = 0 To aStats.Count - 1
            nSum = nSum + aStats(i).BytesSum
        Next

        ' Example: with 1000 bytes in total, PercentPerByte is 0.1, so a host with 250 bytes shows
        ' 25.00. When nSum is 0, this Single division does not throw.
        PercentPerByte = 100 / nSum
        For i As Integer = 0 To aStats.Count - 1
            Dim LstViewItem As New ListViewItem
            LstViewItem.Text = aStats(i).HostName
            LstViewItem.Tag = aStats(i).HostName

            ' SubItems(0) is the item itself, so these four become SubItems(1) to (4);
            ' btnPrint_Click reads them back by those indexes, so their order must not change.
            Dim LstViewSubItem0 As New ListViewItem.ListViewSubItem
            LstViewSubItem0.Text = Converting.Bytes(aStats(i).BytesRcvd)
            LstViewSubItem0.Tag = aStats(i).BytesRcvd
            LstViewItem.SubItems.Add(LstViewSubItem0)

            Dim LstViewSubItem1 As New ListViewItem.ListViewSubItem
            LstViewSubItem1.Text = Converting.Bytes(aStats(i).BytesSent)
            LstViewSubItem1.Tag = aStats(i).BytesSent
            LstViewItem.SubItems.Add(LstViewSubItem1)

            Dim LstViewSubItem2 As New ListViewItem.ListViewSubItem
            LstViewSubItem2.Text = Converting.Bytes(aStats(i).BytesSum)
            LstViewSubItem2.Tag = aStats(i).BytesSum
            LstViewItem.SubItems.Add(LstViewSubItem2)

            Dim LstViewSubItem3 As New ListViewItem.ListViewSubItem
            LstViewSubItem3.Text = Format(PercentPerByte * aStats(i).BytesSum, "0.00")
            ' The Tag keeps the unrounded percentage, while the Text is rounded to two decimals.
            LstViewSubItem3.Tag = PercentPerByte * aStats(i).BytesSum
            LstViewItem.SubItems.Add(LstViewSubItem3)

            LstViewItem.ImageIndex = 0
            Me.ListView1.Items.Add(LstViewItem)
        Next

        Me.lblSummary.Text = "Hosts: " & aStats.Count.ToString
        Me.lblSummary.Text &= "; "
        Me.lblSummary.Text &= "Traffic: " & Converting.Bytes(nSum)

        ' A width of -1 makes WinForms size the host column to its longest entry.
        Me.ListView1.Columns(0).Width = -1

        If Me.ListView1.Items.Count > 0 Then
            Me.btnPrint.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Per-client view. It is the same as the overload above except that it uses SitesByUser, keeps
    ''' ClientName for printing and allows multiple selection, so BlockHost can act on several
    ''' hosts.
    ''' </summary>
    Public Sub View(ByVal datFrom As Date, _
                    ByVal datTo As Date, _
                    ByVal ClientName As String, _
                    ByVal HostsLike As String, _
                    ByVal Top As Integer, _
                    ByVal Field As Integer)

        Me.btnOpen.Enabled = False
        Me.btnLock.Enabled = False
        Me.ListView1.MultiSelect = True

        _datFrom = datFrom
        _datTo = datTo
        _ClientName = ClientName

        Me.btnPrint.Enabled = False

        Dim nSum As Long
        Dim PercentPerByte As Single

        Dim Report As New Reports
        Me.ListView1.Items.Clear()
        Dim aStats As New List(Of SitesStats)
        aStats = Report.SitesByUser(datFrom, datTo, ClientName, HostsLike, Top, Field)
        If IsNothing(aStats) Then Exit Sub

        nSum = 0
        For i As Integer = 0 To aStats.Count - 1
            nSum = nSum + aStats(i).BytesSum
        Next

        ' Same percentage scaling as the all-clients view: 100 divided by the total, then
        ' multiplied by each host's BytesSum.
        PercentPerByte = 100 / nSum
        For i As Integer = 0 To aStats.Count - 1
            Dim LstViewItem As New ListViewItem
            LstViewItem.Text = aStats(i).HostName
            LstViewItem.Tag = aStats(i).HostName

            Dim LstViewSubItem0 As New ListViewItem.ListViewSubItem
            LstViewSubItem0.Text = Converting.Bytes(aStats(i).BytesRcvd)
            LstViewSubItem0.Tag = aStats(i).BytesRcvd
            LstViewItem.SubItems.Add(LstViewSubItem0)

            Dim LstViewSubItem1 As New ListViewItem.ListViewSubItem
            LstViewSubItem1.Text = Converting.Bytes(aStats(i).BytesSent)
            LstViewSubItem1.Tag = aStats(i).BytesSent
            LstViewItem.SubItems.Add(LstViewSubItem1)

            Dim LstViewSubItem2 As New ListViewItem.ListViewSubItem
            LstViewSubItem2.Text = Converting.Bytes(aStats(i).BytesSum)
            LstViewSubItem2.Tag = aStats(i).BytesSum
            LstViewItem.SubItems.Add(LstViewSubItem2)

            Dim LstViewSubItem3 As New ListViewItem.ListViewSubItem
            LstViewSubItem3.Text = Format(PercentPerByte * aStats(i).BytesSum, "0.00")
            LstViewSubItem3.Tag = PercentPerByte * aStats(i).BytesSum
            LstViewItem.SubItems.Add(LstViewSubItem3)

            LstViewItem.ImageIndex = 0
            Me.ListView1.Items.Add(LstViewItem)
        Next

        Me.lblSummary.Text = "Hosts: " & aStats.Count.ToString
        Me.lblSummary.Text &= "; "
        Me.lblSummary.Text &= "Traffic: " & Converting.Bytes(nSum)

        Me.ListView1.Columns(0).Width = -1

        If Me.ListView1.Items.Count > 0 Then
            Me.btnPrint.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Click only fires on an item, so the buttons are switched by the selection count seen at that
    ''' moment.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        If ListView1.SelectedItems.Count > 0 Then
            Me.btnOpen.Enabled = True
            Me.btnLock.Enabled = True
        Else
            Me.btnOpen.Enabled = False
            Me.btnLock.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only the clicked column shows a sort icon; the others are reset to -1 first.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Comparer.ColumnIndex = e.Column

        For i As Integer = 0 To Me.ListView1.Columns.Count - 1
            Me.ListView1.Columns(i).ImageIndex = -1
        Next

        ' Image 1 is SortDown.gif and 2 is SortUp.gif in ImageList1. The icon follows
        ' Comparer.SortAscending as read before Sort runs.
        Select Case Comparer.SortAscending
            Case False
                Me.ListView1.Columns(e.Column).ImageIndex = 1
            Case True
                Me.ListView1.Columns(e.Column).ImageIndex = 2
        End Select

        ' Sort uses Comparer, the ListViewItemSorter set in the Load handler, so the new
        ' ColumnIndex takes effect here.
        ListView1.Sort()
    End Sub

    ''' <summary>
    ''' This fires for each item that is selected or deselected. Selected is raised with the first
    ''' selected host only while something stays selected, so a full deselection raises nothing.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        If Me.ListView1.SelectedItems.Count > 0 Then
            RaiseEvent Selected(Me.ListView1.SelectedItems(0).Text)
        End If
    End Sub

    Private Sub SitesStatsListControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ListView1.ListViewItemSorter = Comparer
        ' Column 0 starts with image 2, matching the icon ListView1_ColumnClick shows for an
        ' ascending sort.
        ListView1.Columns(0).ImageIndex = 2
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        OpenHost()
    End Sub

    Private Sub mnuBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBlock.Click
        BlockHost()
    End Sub

    ''' <summary>
    ''' Menu entries follow the selection each time the menu opens, like the buttons in
    ''' ListView1_Click.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If ListView1.SelectedItems.Count > 0 Then
            Me.mnuBlock.Enabled = True
            Me.mnuOpen.Enabled = True
        Else
            Me.mnuBlock.Enabled = False
            Me.mnuOpen.Enabled = False
        End If
    End Sub

    Private Sub OpenHost()
        If ListView1.SelectedItems.Count > 0 Then
            ' Only the first selected host is opened, as an http address in Internet Explorer.
            System.Diagnostics.Process.Start("IExplore.exe", "http://" & ListView1.SelectedItems(0).Text)
        End If
    End Sub

    ''' <summary>
    ''' Shows one modal frmBlockDomain per selected host, one after another; each dialog must close
    ''' before the next opens.
    ''' </summary>
    Private Sub BlockHost()
        If ListView1.SelectedItems.Count > 0 Then
            For i As Integer = 0 To ListView1.SelectedItems.Count - 1
                Dim oBlock As New frmBlockDomain
                oBlock.DomainName = ListView1.SelectedItems(i).Text
                oBlock.ShowDialog()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the rows from the list in its current on-screen order, so the printout follows the
    ''' user's sort.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim frmReport As New frmReportSites
        Dim aStats As New List(Of SitesStats)

        For i As Integer = 0 To ListView1.Items.Count - 1
            Dim Stats As New SitesStats
            Stats.HostName = Me.ListView1.Items(i).Text
            ' CLng turns the Long kept in Tag back into a number; SubItems(4) is read only as text
            ' because the report takes PercentString.
            Stats.BytesRcvd = CLng(Me.ListView1.Items(i).SubItems(1).Tag)
            Stats.BytesRcvdString = Me.ListView1.Items(i).SubItems(1).Text
            Stats.BytesSent = CLng(Me.ListView1.Items(i).SubItems(2).Tag)
            Stats.BytesSentString = Me.ListView1.Items(i).SubItems(2).Text
            Stats.BytesSum = CLng(Me.ListView1.Items(i).SubItems(3).Tag)
            Stats.BytesSumString = Me.ListView1.Items(i).SubItems(3).Text
            Stats.PercentString = Me.ListView1.Items(i).SubItems(4).Text
            aStats.Add(Stats)
        Next

        ' Chooses the report overload to match the View overload that filled the list, using the
        ' dates saved there.
        If _ClientName <> "" Then
            frmReport.View(_datFrom, _datTo, aStats, _ClientName)
        Else
            frmReport.View(_datFrom, _datTo, aStats)
        End If
        frmReport.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmReport.Dispose()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        OpenHost()
    End Sub

    Private Sub btnLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLock.Click
        BlockHost()
    End Sub
End Class
