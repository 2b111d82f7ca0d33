' A user control that shows live entries from the FPCLib online log in a list, filtered by
' substrings of the client user name and the destination host. StartLog copies the filters into
' fields and starts a worker thread running PollLog, which hands each new row to AddItems;
' AddItems moves it onto the UI thread and trims the list to MaxLines rows. StopLog only sets
' bStop, and a new StartLog replaces tLog, so any older worker leaves its loop on its next check.
' Blocking a host, or copying a row's user or host into the filters, stops a running poll and
' restarts it so the new values apply.
Imports System.ComponentModel
Public Class MonitorControl
    ''' <summary>
    ''' Wraps the user filter text box; StartLog reads the box only when a run begins, so changing
    ''' it mid-run has no effect until the next start.
    ''' </summary>
    Property UsersContains() As String
        Get
            Return txtUsersLike.Text
        End Get
        Set(ByVal value As String)
            txtUsersLike.Text = value
        End Set
    End Property
    Property HostsContains() As String
        Get
            Return txtHostLike.Text
        End Get
        Set(ByVal value As String)
            txtHostLike.Text = value
        End Set
    End Property
    ''' <summary>
    ''' AddItems compares the row count against this control's value; NumericUpDown throws
    ''' ArgumentOutOfRangeException when set outside its Minimum and Maximum.
    ''' </summary>
    Property MaxLines() As Integer
        Get
            Return CInt(NumericUpDown1.Value)
        End Get
        Set(ByVal value As Integer)
            NumericUpDown1.Value = value
        End Set
    End Property
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        StartLog()
    End Sub
    Private Sub StartLog()
        ' While a run is active the filter group is disabled, so the copied filters and the
        ' visible text stay in step.
        Button1.Enabled = False : Button2.Enabled = True : GroupBox2.Enabled = False
        Dim t As Threading.Thread = New Threading.Thread(AddressOf PollLog)
        t.Name = "t" & Now.Ticks.ToString
        ' tLog is replaced before the thread starts, so an older worker still in its loop sees a
        ' different thread and exits, even though the new worker clears bStop again.
        tLog = t
        ' The filters are read here, on the UI thread, for the run to use.
        sUsersLike = txtUsersLike.Text : sHostLike = txtHostLike.Text
        t.Start()

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        StopLog()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread started by StartLog. It polls the online log until bStop is set
    ''' or a newer run has started, and every row it adds goes through AddItems.
    ''' </summary>
    Private Sub PollLog()
        ' Declared outside the Try so the Finally block can release them.
        Dim fpc As New FPCLib.FPC, filter As New FPCLib.FPCFilterExpressions, arr As FPCLib.FPCArray, connected As Boolean, log As FPCLib.FPCLogContent
        Try
            Dim u As New Options, o As New Options.Opts
            o = u.Read

            ' Both parts of this single-line If run as pairs: an empty server name uses the local
            ' containing array and skips the later Disconnect; otherwise it connects with empty
            ' credential strings.
            If o.ISAServer = "" Then connected = False : arr = fpc.GetContainingArray() Else connected = True : arr = fpc.Arrays.Connect(o.ISAServer, "", "", "")

            filter.FilterType = FPCLib.FpcFilterType.fpcNoFilterType
            bStop = False
            ' A filter is added only for non-empty text, so an empty box places no condition on
            ' that field.
            If sUsersLike <> "" Then filter.AddStringFilter(FPCLib.FpcFilterCriteria.fpcFilterByClientUserName, FPCLib.FpcFilterCondition.fpcContains, sUsersLike)
            If sHostLike <> "" Then filter.AddStringFilter(FPCLib.FpcFilterCriteria.fpcFilterByDestHost, FPCLib.FpcFilterCondition.fpcContains, sHostLike)


            log = arr.LogViewer.LogContentOnline
            log.ExecuteQuery(filter, 10000)

            ' Entries are read from index 1 onward. The index advances only when an entry comes
            ' back, so a slot not yet filled is asked for again until its entry arrives.
            Dim index As Integer = 1
            ' Note that the same exit test is repeated below, after the blocking read.
            While Not bStop AndAlso tLog Is Threading.Thread.CurrentThread
                Dim l As FPCLib.FPCLogEntry = log.Item(index)
                If Not IsNothing(l) Then index += 1
                ' An entry that came while this run was stopped or replaced is not listed.
                If Not IsNothing(l) AndAlso Not bStop AndAlso tLog Is Threading.Thread.CurrentThread Then
                    ' Entries whose URL is "-" are read but never listed.
                    If l.URL <> "-" Then
                        Dim li As New ListViewItem
                        ' Column order matters: OpenHost reads SubItems(2), OpenUrl reads
                        ' SubItems(3), and the user menu reads SubItems(1).
                        li.Text = l.LogTime
                        li.SubItems.Add(l.ClientUserName.ToLower)
                        li.SubItems.Add(l.DestHost)
                        li.SubItems.Add(l.URL)
                        li.SubItems.Add(Bytes(l.BytesReceived))
                        li.SubItems.Add(Bytes(l.BytesSent))
                        li.SubItems.Add(Bytes(l.BytesSent + l.BytesReceived))
                        li.ToolTipText = "Time: " & l.LogTime & vbCrLf
                        li.ToolTipText &= "User: " & l.ClientUserName.ToLower & vbCrLf
                        li.ToolTipText &= "Host: " & l.DestHost & vbCrLf
                        ' Only the tooltip trims the URL to 50; the list column keeps it whole.
                        li.ToolTipText &= "Url: " & TrimmingUrl(l.URL, 50) & vbCrLf
                        li.ToolTipText &= "Summary: " & Bytes(l.BytesSent + l.BytesReceived)
                        AddItems(li)
                    End If
                End If
            End While
            ' Reached only when the loop ends without an exception; on an error the Catch runs
            ' instead.
            log.EndQuery()

            If connected Then fpc.Arrays.Disconnect(arr)
        Catch ex As Exception
            ' The message is shown from the worker thread, while StopLog is marshalled to the UI
            ' thread.
            Messages.ErrorMessage(My.Application.Info.Title, ex.Message, ex.ToString)
            ' Resets the Start and Stop buttons, on the UI thread, so that Start can be pressed
            ' again after a failure.
            Me.Invoke(New MethodInvoker(AddressOf StopLog))
        Finally
            log = Nothing
            filter = Nothing
            arr = Nothing
            fpc = Nothing
        End Try
    End Sub
    Private Delegate Sub AddItemsDelegate(ByVal item As ListViewItem)

    ''' <summary>
    ''' Called from the worker, it uses Invoke, which blocks that worker until the UI thread has
    ''' added the row. On the UI thread it adds the row, scrolls to it, then removes at most one row
    ''' from the top. With MaxLines 100, the 101st row drops the first and the count returns to 100;
    ''' after MaxLines is lowered, the list shrinks by only one row per new entry.
    ''' </summary>
    Private Sub AddItems(ByVal item As ListViewItem)
        If Me.ListView1.InvokeRequired Then
            Dim d As New AddItemsDelegate(AddressOf AddItems)
            Me.ListView1.Invoke(d, New Object() {item})
        Else
            ListView1.BeginUpdate()
            ListView1.Items.Add(item)
            ListView1.EndUpdate()
            If ListView1.Items.Count > 0 Then ListView1.Items(ListView1.Items.Count - 1).EnsureVisible()
            If ListView1.Items.Count > NumericUpDown1.Value Then
                ListView1.Items(0).Remove()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Block and Open are offered only when a row is selected.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If ListView1.SelectedItems.Count > 0 Then
            mnuBlock.Enabled = True
            mnuOpen.Enabled = True
        Else
            mnuBlock.Enabled = False
            mnuOpen.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables the row buttons only after a click that leaves a row selected.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        If ListView1.SelectedItems.Count > 0 Then
            btnOpen.Enabled = True
            btnLock.Enabled = True
            btnOpenUrl.Enabled = True
        Else
            btnOpen.Enabled = False
            btnLock.Enabled = False
            btnOpenUrl.Enabled = False
        End If
    End Sub

    Private Sub MonitorControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub OpenHost()
        If ListView1.SelectedItems.Count > 0 Then
            Process.Start("IExplore.exe", """" & "http://" & ListView1.SelectedItems.Item(0).SubItems(2).Text.Replace("""", "%22") & """")
        End If
    End Sub
    Private Sub OpenUrl()
        If ListView1.SelectedItems.Count > 0 Then
            ' The URL column is passed as listed, with no scheme added.
            Process.Start("IExplore.exe", """" & ListView1.SelectedItems.Item(0).SubItems(3).Text.Replace("""", "%22") & """")
        End If
    End Sub

    ''' <summary>
    ''' Stops a running poll while the modal dialog is open, and restarts only if a run was active;
    ''' a poll already stopped stays stopped.
    ''' </summary>
    Private Sub BlockHost()
        If ListView1.SelectedItems.Count > 0 Then
            Dim st As Boolean = False
            If Not bStop Then StopLog() : st = True
            Dim n As New frmBlockDomain : n.DomainName = ListView1.SelectedItems.Item(0).SubItems(2).Text : n.ShowDialog()
            If st Then StartLog()
        End If
    End Sub
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        OpenHost()
    End Sub
    Private Sub btnLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLock.Click
        BlockHost()
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        OpenHost()
    End Sub

    Private Sub mnuBlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBlock.Click
        BlockHost()
    End Sub
    ''' <summary>
    ''' Written by StopLog on the UI thread and cleared and read by the worker thread.
    ''' </summary>
    Public bStop As Boolean = False
    ' The thread of the newest polling run; an earlier run ends once it sees another thread here.
    Private tLog As Threading.Thread
    ' The user and host filters of the newest run, read by StartLog.
    Private sUsersLike, sHostLike As String
    Private Sub btnOpenUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenUrl.Click
        OpenUrl()
    End Sub

    Private Sub mnuOpenUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenUrl.Click
        OpenUrl()
    End Sub
    ''' <summary>
    ''' Does not wait for the worker; the loop ends at its next check of bStop, and a row already
    ''' read when the flag is set is not listed.
    ''' </summary>
    Public Sub StopLog()
        bStop = True
        Button1.Enabled = True : Button2.Enabled = False : GroupBox2.Enabled = True
    End Sub

    ''' <summary>
    ''' Because StartLog reads the text boxes, restarting a running poll applies the copied user
    ''' name at once; when stopped, it only fills the box.
    ''' </summary>
    Private Sub AddUserToParametersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddUserToParametersToolStripMenuItem.Click
        If ListView1.SelectedItems.Count > 0 Then
            Dim st As Boolean = False
            If Not bStop Then StopLog() : st = True
            txtUsersLike.Text = ListView1.SelectedItems.Item(0).SubItems(1).Text
            If st Then StartLog()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the user item, copying the host column into the host filter.
    ''' </summary>
    Private Sub AddHostToParametersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddHostToParametersToolStripMenuItem.Click
        If ListView1.SelectedItems.Count > 0 Then
            Dim st As Boolean = False
            If Not bStop Then StopLog() : st = True
            txtHostLike.Text = ListView1.SelectedItems.Item(0).SubItems(2).Text
            If st Then StartLog()
        End If
    End Sub

End Class
