''' <summary>
''' Install, import, the status bar, the Users and Hosts tabs with their printed reports, and the
''' year and month reports, on the SQL Server stand-in.
''' </summary>
Public Class StatisticsTests
    ''' <summary>
    ''' The expected texts use the current culture's decimal separator, so they match however
    ''' numbers are formatted.
    ''' </summary>
    Private Shared ReadOnly Sep As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

    <Fact>
    Public Sub InstallDatabaseFromTheToolsMenuCreatesTheTablesAndKeepsTheConnectionString()
        ' A new catalog name is appended to the configured connection string on each run, so the
        ' install starts from a database name not used before.
        Dim cs As String = Configuration.ConfigurationManager.ConnectionStrings("ISAMSDEConnectionString").ConnectionString & "Initial Catalog=Stats" & Guid.NewGuid.ToString("N")
        Using f As New frmMain
            f.Show()
            OnDialog("frmInstallDatabase", Sub(d)
                                               Dim i As frmInstallDatabase = d
                                               i.txtConnectionString.Text = cs
                                               i.btnInstall.PerformClick()
                                               ' The second click installs again over what the
                                               ' first one made; the checks below still find an
                                               ' empty database.
                                               i.btnInstall.PerformClick()
                                               i.Close()
                                           End Sub)
            f.mnuInstallDatabase.PerformClick()
        End Using
        ' The install saves the connection string into the settings.
        Assert.Equal(cs, New Settings().Read().ISAStatsConnectionString)
        Dim r As New Reports
        Assert.Equal(0, r.Traffic(New Date(2000, 1, 1), Now).BytesSum)
        Assert.Equal(0, New Data().QueryScalar("SELECT COUNT(*) FROM Clients"))
        ' On a first run, before any settings are saved, the connection string is kept as well.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\SeltaZo\ISAStats")
        Call New frmInstallDatabase().Install(cs)
        Assert.Equal(cs, New Settings().Read().ISAStatsConnectionString)
        ' Removes the key again so that no saved settings outlast the test.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\SeltaZo\ISAStats")
    End Sub

    <Fact>
    Public Sub ImportFromTheFileMenuSumsYesterdaysLogsOnceIntoTheStatusBar()
        FreshStatistics()
        Dim yesterday As Date = Now.AddDays(-1)
        ' For yesterday the first counts add up to 1000 + 3000 + 2000 = 6000 and the second counts
        ' to 600, giving a sum of 6600; carol's log is a day older.
        MakeLog(yesterday, 0, "DOM\Alice", "a.example", 1000, 100, "dom\alice", "b.example", 3000, 300, "bob", "a.example", 2000, 200)
        MakeLog(yesterday.AddDays(-1), 0, "carol", "c.example", 9000, 900)
        ' Presses btnSelectLast and then Button3; only the newest log is imported, and the client
        ' count at the end shows that carol's older log never counts.
        Dim importLast As Action(Of Form) = Sub(d)
                                                Dim i As frmImportLogs = d
                                                i.btnSelectLast.PerformClick()
                                                i.Button3.PerformClick()
                                            End Sub
        Using f As New frmMain
            f.Show()
            OnDialog("frmImportLogs", importLast)
            f.mnuImport.PerformClick()
            ' 6000 / 1024 = 5.86 K, 600 stays a bare count, and 6600 / 1024 = 6.45 K.
            Assert.Equal("Yesterday: 5" & Sep & "86 K/600/6" & Sep & "45 K", f.ToolStripStatusLabel2.Text)
            ' Importing the same log again adds nothing.
            OnDialog("frmImportLogs", importLast)
            f.btnImportLogs.PerformClick()
            Assert.Equal("Yesterday: 5" & Sep & "86 K/600/6" & Sep & "45 K", f.ToolStripStatusLabel2.Text)
            ' A later log of the same day adds to it.
            MakeLog(yesterday, 1, "DOM\ALICE", "a.example", 500, 50)
            OnDialog("frmImportLogs", importLast)
            f.mnuImport.PerformClick()
            ' 6500 / 1024 = 6.35 K, then 650, then 7150 / 1024 = 6.98 K.
            Assert.Equal("Yesterday: 6" & Sep & "35 K/650/6" & Sep & "98 K", f.ToolStripStatusLabel2.Text)
        End Using
        ' DOM\Alice, dom\alice and DOM\ALICE become one client beside bob.
        Assert.Equal(2, New Data().QueryScalar("SELECT COUNT(*) FROM Clients"))
        ' Her three requests: 1000 + 100 + 3000 + 300 + 500 + 50 = 4950.
        Assert.Equal(4950L, New Reports().TrafficByUsers(Converting.FromDate(yesterday), Converting.ToDate(yesterday), "dom\alice"))
    End Sub

    <Fact>
    Public Sub ImportSwitchOnTheCommandLineImportsWithoutTheMainWindow()
        FreshStatistics()
        Dim day As Date = New Date(2023, 5, 17)
        MakeLog(day, 0, "dave", "d.example", 4096, 1024)
        ' The program is started under mono with /import /all, and it must finish within 120000 ms
        ' with exit code 0.
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ISAStats.exe") & """ /import /all") With {.UseShellExecute = False})
        Assert.True(p.WaitForExit(120000))
        Assert.Equal(0, p.ExitCode)
        ' 4096 + 1024 = 5120 bytes for that day.
        Assert.Equal(5120, New Reports().Traffic(day, Converting.ToDate(day)).BytesSum)
    End Sub

    <Fact>
    Public Sub UsersTabListsUsersThenTheChosenUsersHostsAndPrintsThem()
        FreshStatistics()
        Dim day As Date = New Date(2024, 6, 3)
        ' Sums: erin 100 + 300 = 400, frank 1000 + 24 = 1024, gina 10.
        Import(MakeLog(day, 0, "erin", "x.example", 100, 0, "erin", "y.example", 300, 0, "frank", "x.example", 1000, 24, "gina", "z.example", 10, 0))
        Using f As New frmMain
            f.Show()
            Dim u As UsersTabControl = f.UsersTabControl1
            u.DateTimePicker1.Value = day : u.DateTimePicker2.Value = day
            ' Top 2 by field 3, the sum, leaves out gina.
            u.UsersLike = "%" : u.UsersTop = 2 : u.UsersField = 3
            u.HostsLike = "%" : u.HostsTop = 0 : u.HostsField = 0
            u.Button1.PerformClick()
            Dim users As ListView = u.UsersStatsListControl1.ListView1
            ' The top two by traffic, kept in the list's sort order: by name until a column is clicked.
            Assert.Equal({"erin", "frank"}, ListColumn(users, 0))
            Assert.Equal({"400", "1" & Sep & "00 K"}, ListColumn(users, 3))
            ' Shares are taken over the listed rows only: 400 / 1424 = 28.09 % and 1024 / 1424 =
            ' 71.91 %.
            Assert.Equal({"28" & Sep & "09", "71" & Sep & "91"}, ListColumn(users, 4))
            users.Items(0).Selected = True
            ' Selecting erin fills the second list with her hosts.
            Assert.Equal({"x.example", "y.example"}, ListColumn(u.SitesStatsListControl2.ListView1, 0))
            ' A click on the % column sorts by the share, a second click reverses the order.
            Dim click = GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            click.Invoke(users, {New ColumnClickEventArgs(4)})
            ' The first click sorts ascending by share, which here keeps erin first.
            Assert.Equal({"erin", "frank"}, ListColumn(users, 0))
            click.Invoke(users, {New ColumnClickEventArgs(4)})
            Assert.Equal({"frank", "erin"}, ListColumn(users, 0))
            Dim printed As String() = Nothing
            OnDialog("frmReportUsers", Sub(d)
                                           printed = ReportRows(CType(d, frmReportUsers).ReportViewer1, "ClientName")
                                           d.Close()
                                       End Sub)
            u.UsersStatsListControl1.btnPrint.PerformClick()
            ' The printed report follows the list's current order.
            Assert.Equal({"frank", "erin"}, printed)
        End Using
    End Sub

    <Fact>
    Public Sub HostsTabListsHostsThenTheChosenHostsUsersOpensAndPrintsThem()
        FreshStatistics()
        Dim day As Date = New Date(2024, 7, 8)
        Import(MakeLog(day, 0, "erin", "x.example", 100, 0, "frank", "x.example", 1000, 0, "frank", "w.example", 50, 0))
        Dim opened As String = IO.Path.GetTempFileName()
        ' ISASTATS_OPENED names a temp file, and after btnOpen the test waits for the site's
        ' address to appear in it.
        Environment.SetEnvironmentVariable("ISASTATS_OPENED", opened)
        Using f As New frmMain
            f.Show()
            f.TabControl1.SelectedIndex = 1
            Dim h As HostsTabControl = f.SitesTabControl1
            h.DateTimePicker1.Value = day : h.DateTimePicker2.Value = day
            h.HostsLike = "%.example" : h.HostsTop = 10 : h.HostsField = 0
            h.UsersLike = "f%" : h.UsersTop = 10 : h.UsersField = 0
            h.Button1.PerformClick()
            Dim hosts As ListView = h.SitesStatsListControl1.ListView1
            ' Hosts come sorted by name, since field 0 is chosen.
            Assert.Equal({"w.example", "x.example"}, ListColumn(hosts, 0))
            hosts.Items(1).Selected = True
            ' The f% users mask leaves out erin, so x.example shows only frank.
            Assert.Equal({"frank"}, ListColumn(h.UsersStatsListControl2.ListView1, 0))
            ' Raises the list's protected OnClick through reflection before the site is opened.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(hosts, {EventArgs.Empty})
            h.SitesStatsListControl1.btnOpen.PerformClick()
            ' The opened address is that of the selected host, x.example.
            Assert.True(Pump(Function() IO.File.ReadAllText(opened).Contains("http://x.example")))
            Dim printed As String() = Nothing
            OnDialog("frmReportSites", Sub(d)
                                           printed = ReportRows(CType(d, frmReportSites).ReportViewer1, "HostName")
                                           d.Close()
                                       End Sub)
            h.SitesStatsListControl1.btnPrint.PerformClick()
            Assert.Equal({"w.example", "x.example"}, printed)
        End Using
    End Sub

    <Fact>
    Public Sub YearAndMonthReportsShowTheChosenPeriodInMegabytes()
        FreshStatistics()
        ' The first log gives 3145728 + 1048576 = 4194304 bytes, which is 4 MB; the second gives
        ' 1048576 bytes, 1 MB, on the last day of a leap-year February.
        Import(MakeLog(New Date(2022, 3, 10), 0, "hal", "big.example", 3145728, 1048576),
               MakeLog(New Date(2024, 2, 29), 0, "hal", "big.example", 1048576, 0))
        Using f As New frmMain
            f.Show()
            Dim months As String() = Nothing, years As String() = Nothing, rendered As Boolean
            OnDialog("frmReportYear", Sub(d)
                                          Dim y As frmReportYear = d
                                          years = y.ComboBox1.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray
                                          y.ComboBox1.SelectedIndex = 0
                                          y.Button1.PerformClick()
                                          ' Button1 is enabled again once the report has rendered.
                                          rendered = y.Button1.Enabled
                                          months = ReportRows(y.ReportViewer1, "BytesSum")
                                          y.Close()
                                      End Sub)
            f.mnuReportsYear.PerformClick()
            ' The years run from the first to the last with traffic, and the middle year is listed
            ' even though it has none.
            Assert.Equal({"2022", "2023", "2024"}, years)
            Assert.True(rendered)
            ' January first: March is the third row.
            Assert.Equal(12, months.Length)
            ' 4194304 / 1048576 = 4 MB, shown without decimals.
            Assert.Equal("4", months(2))
            Dim days As String() = Nothing
            OnDialog("frmReportMonth", Sub(d)
                                           Dim m As frmReportMonth = d
                                           ' Third year and second month: the leap-year February.
                                           m.ComboBox1.SelectedIndex = 2
                                           m.ComboBox2.SelectedIndex = 1
                                           m.Button1.PerformClick()
                                           days = ReportRows(m.ReportViewer1, "BytesSum")
                                           m.Close()
                                       End Sub)
            f.MonthToolStripMenuItem.PerformClick()
            ' There is one row per day, 29 in all, with the 1 MB on the last.
            Assert.Equal(29, days.Length)
            Assert.Equal("1", days(28))
        End Using
    End Sub
End Class
