Imports System.IO

''' <summary>
''' The Monitor tab, Block domain, Add access rule and Options, on the FPCLib stand-in.
''' </summary>
Public Class IsaServerTests
    ''' <summary>
    ''' Builds one tab-separated proxy log line: a fixed time, then user, host and URL, then two
    ''' byte counts that add up to 2560.
    ''' </summary>
    Private Shared Function LogLine(ByVal user As String, ByVal host As String, ByVal url As String) As String
        Return "12:00:01" & vbTab & user & vbTab & host & vbTab & url & vbTab & "2048" & vbTab & "512" & vbLf
    End Function

    <Fact>
    Public Sub MonitorListsTheLiveLogThroughItsFiltersUpToMaxLines()
        Dim array As String = NewLocalArray()
        SetISAServer("")
        ' Of these six lines, four pass both filters set below: bob fails the user filter and the
        ' b.example line fails the host filter.
        File.WriteAllText(Path.Combine(array, "WebProxyLog.txt"),
            LogLine("DOM\Alice", "www.a.example", "http://a.example/1") & LogLine("bob", "www.a.example", "http://a.example/2") &
            LogLine("dom\alice", "www.b.example", "http://b.example/") & LogLine("dom\alice", "www.a.example", "-") &
            LogLine("dom\alice", "www.a.example", "http://a.example/3") & LogLine("dom\alice", "www.a.example", "http://a.example/4"))
        Using f As New frmMain
            f.Show()
            f.TabControl1.SelectedIndex = 2
            Dim m As MonitorControl = f.MonitorControl1
            Try
                ' Part of a name is enough: the boxes say "contains".
                m.UsersContains = "ali"
                m.HostsContains = "A.ex"
                ' With two lines allowed, only the two newest matching rows remain, so the last
                ' row is the /4 request.
                m.MaxLines = 2
                m.Button1.PerformClick()
                ' Button1 stays disabled while the monitor runs; Button2 below stops it and
                ' enables Button1 again.
                Assert.False(m.Button1.Enabled)
                Assert.True(Pump(Function() m.ListView1.Items.Count = 2 AndAlso m.ListView1.Items(1).SubItems(3).Text.EndsWith("/4")))
                ' A request appended while the monitor runs, after it has waited idle a while, shows up
                ' and pushes out the oldest row.
                Pump(Function() False, 3)
                File.AppendAllText(Path.Combine(array, "WebProxyLog.txt"), LogLine("DOM\ALICE", "www.a.example", "http://a.example/5"))
                Assert.True(Pump(Function() m.ListView1.Items(1).SubItems(3).Text.EndsWith("/5")))
                Assert.Equal({"http://a.example/4", "http://a.example/5"}, m.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(3).Text).ToArray)
                ' The row shows the user in lower case, although the appended line wrote it in
                ' capitals.
                Assert.Equal("dom\alice", m.ListView1.Items(1).SubItems(1).Text)
                ' The size column holds the sum of the two byte counts: 2048 + 512 = 2560, and
                ' 2560 / 1024 = 2.50 K.
                Assert.Equal("2.50 K".Replace(".", Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator), m.ListView1.Items(1).SubItems(6).Text)
                m.Button2.PerformClick()
                Assert.True(m.bStop)
                Assert.True(m.Button1.Enabled)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MonitorRowPutsItsUserIntoTheFilterAndBlocksItsHost()
        Dim array As String = NewLocalArray()
        SetISAServer("")
        Dim log As String = Path.Combine(array, "WebProxyLog.txt")
        File.WriteAllText(log, LogLine("carol", "c.example", "http://c.example/"))
        Using f As New frmMain
            f.Show()
            f.TabControl1.SelectedIndex = 2
            Dim m As MonitorControl = f.MonitorControl1
            Try
                m.UsersContains = ""
                m.HostsContains = ""
                m.MaxLines = 10
                m.Button1.PerformClick()
                ' With both filters empty, carol's single line is listed.
                Assert.True(Pump(Function() m.ListView1.Items.Count = 1))
                m.ListView1.Items(0).Selected = True
                ' Taking the user from the selected row also restarts the monitor with that user
                ' as its filter.
                m.AddUserToParametersToolStripMenuItem.PerformClick()
                Assert.Equal("carol", m.UsersContains)
                ' Only the restarted run polls, with the new filter: it lists the log again, then
                ' carol's new request once and eve's not at all. The same holds for a host.
                Dim urls As Func(Of String) = Function() String.Join(" ", m.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(3).Text))
                ' The restart does not clear the list: the earlier row stays and the reread log
                ' adds carol's line again, making two.
                Assert.True(Pump(Function() m.ListView1.Items.Count = 2))
                File.AppendAllText(log, LogLine("eve", "c.example", "http://c.example/eve") & LogLine("carol", "c.example", "http://c.example/2"))
                Pump(Function() False, 3)
                ' Trace: the two rows from before, plus carol's /2; eve's line fails the carol
                ' filter.
                Assert.Equal("http://c.example/ http://c.example/ http://c.example/2", urls())
                m.AddHostToParametersToolStripMenuItem.PerformClick()
                Assert.Equal("c.example", m.HostsContains)
                ' The restart for the host filter relists the log under both filters, so carol's
                ' two lines join the three rows already there, making five.
                Assert.True(Pump(Function() m.ListView1.Items.Count = 5))
                File.AppendAllText(log, LogLine("carol", "d.example", "http://d.example/") & LogLine("carol", "c.example", "http://c.example/3"))
                Pump(Function() False, 3)
                ' The d.example line fails the host filter, so only /3 is added; with MaxLines at
                ' 10, none of the six rows is pushed out.
                Assert.Equal("http://c.example/ http://c.example/ http://c.example/2 http://c.example/ http://c.example/2 http://c.example/3", urls())
                ' The dialog is accepted without edits, so the c.example written to the file is
                ' the name that btnLock supplied.
                OnDialog("frmBlockDomain", Sub(d) CType(d, frmBlockDomain).btnOK.PerformClick())
                m.btnLock.PerformClick()
                Assert.Equal({"c.example"}, File.ReadAllLines(Path.Combine(array, "DomainNameSets", "Blocked Domains.txt")))
                ' The monitor was running before the dialog, so it runs again after it.
                Assert.True(Pump(Function() Not m.bStop))
                m.Button2.PerformClick()
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BlockDomainFromTheToolsMenuAddsTheDomainAndRefusesAnEmptyName()
        Dim array As String = NewLocalArray()
        SetISAServer("")
        Using f As New frmMain
            f.Show()
            Dim refused As Boolean = False
            ' The message box handler is registered inside, before the first OK, which is pressed
            ' while the name is still empty.
            OnDialog("frmBlockDomain", Sub(d)
                                           Dim b As frmBlockDomain = d
                                           OnDialog("MessageBoxForm", Sub(msg)
                                                                          refused = True
                                                                          msg.Close()
                                                                      End Sub)
                                           b.btnOK.PerformClick()
                                           ' The spaces around the name are trimmed before it is
                                           ' stored, as the file shows.
                                           b.DomainName = " ads.example "
                                           b.btnOK.PerformClick()
                                       End Sub)
            f.mnuBlockDomain.PerformClick()
            Assert.True(refused)
            Assert.Equal({"ads.example"}, File.ReadAllLines(Path.Combine(array, "DomainNameSets", "Blocked Domains.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub AddAccessRuleLeavesTheRuleInThePolicy()
        Dim array As String = NewLocalArray()
        SetISAServer("")
        Using f As New frmMain
            f.Show()
            OnDialog("frmAccessRule", Sub(d)
                                          Dim r As frmAccessRule = d
                                          r.txtRuleName.Text = "No games"
                                          r.btnOK.PerformClick()
                                      End Sub)
            f.mnuAccessRule.PerformClick()
        End Using
        ' The rule is read back after the main form is disposed: its name and its action,
        ' tab-separated, with Deny as the action even though the test chose none.
        Assert.Equal({"No games" & vbTab & "Deny"}, File.ReadAllLines(Path.Combine(array, "PolicyRules.txt")))
    End Sub

    <Fact>
    Public Sub OptionsServerNameChoosesTheArrayAndTurnsImportOff()
        Dim local As String = NewLocalArray()
        ' The gateway folder sits beside the local array folder, so choosing the server name
        ' gateway sends the work there.
        Dim gateway As String = Path.Combine(Path.GetDirectoryName(local), "gateway")
        Directory.CreateDirectory(gateway)
        ' The test starts with no server name, so Import is available in the first window.
        SetISAServer("")
        Using f As New frmMain
            f.Show()
            Assert.True(f.mnuImport.Enabled)
            OnDialog("frmOptions", Sub(d)
                                       Dim o As frmOptions = d
                                       o.txtISAServer.Text = "gateway"
                                       o.btnOK.PerformClick()
                                   End Sub)
            f.mnuOptions.PerformClick()
        End Using
        ' The name is saved to the options, and the next main window reads it from there.
        Assert.Equal("gateway", New Options().Read().ISAServer)
        Using f As New frmMain
            f.Show()
            ' With a server set, both the Import menu item and the toolbar import button are
            ' disabled.
            Assert.False(f.mnuImport.Enabled)
            Assert.False(f.btnImportLogs.Enabled)
            OnDialog("frmBlockDomain", Sub(d)
                                           CType(d, frmBlockDomain).DomainName = "x.example"
                                           CType(d, frmBlockDomain).btnOK.PerformClick()
                                       End Sub)
            ' ToolStripButton1 opens the same block-domain dialog as the Tools menu.
            f.ToolStripButton1.PerformClick()
        End Using
        Assert.True(File.Exists(Path.Combine(gateway, "DomainNameSets", "Blocked Domains.txt")))
        ' Nothing is written under the local folder once the gateway is chosen.
        Assert.False(Directory.Exists(Path.Combine(local, "DomainNameSets")))
        ' Clears the server name so that it does not stay saved after this test.
        SetISAServer("")
    End Sub
End Class
