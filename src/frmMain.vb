''' <summary>
''' Main window of the program. On load, the /import and /install command-line switches each run a
''' single task and then end the process; otherwise it restores the saved layout and filters, shows
''' traffic totals in the status bar, and enables importing only when no ISAServer option is set.
''' Menu and toolbar items open modal dialogs, and an import refreshes the totals afterwards. On
''' close it stops the monitor log and writes the settings back. ReadProps and SaveProps mirror each
''' other field by field over Settings.Props, so any new saved property has to be added to both.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' The monitor is stopped before SaveProps reads its properties, and StopLog is called only
    ''' while bStop shows logging is still running.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '
        ' stop adding sessions to log control
        '
        If Not MonitorControl1.bStop Then MonitorControl1.StopLog()

        ' save form properies
        SaveProps()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' check if user executed program to import logs
        If My.Application.CommandLineArgs.Count > 0 Then
            ' Only the first argument picks the mode, compared case-insensitively; any other first
            ' argument falls through to normal startup below.
            Select Case My.Application.CommandLineArgs(0).ToLower
                Case "/import"
                    ' Starts as the enum's default value and keeps it when there is no second
                    ' argument or it is neither /all nor /last.
                    Dim importType As frmImportLogs.ImportTypes = Nothing
                    If My.Application.CommandLineArgs.Count > 1 Then
                        Select Case My.Application.CommandLineArgs(1).ToLower
                            Case "/all" : importType = frmImportLogs.ImportTypes.All
                            Case "/last" : importType = frmImportLogs.ImportTypes.Last
                        End Select
                    End If
                    ' The form is shown modelessly and Refresh paints it before Import runs
                    ' synchronously, so the window is visible while importing.
                    Dim f As New frmImportLogs
                    f.ImportType = importType
                    f.Show()
                    f.Refresh()
                    f.Import()
                    ' Environment.Exit ends the process at once, so FormClosed never fires and the
                    ' settings are not saved in this mode.
                    Environment.Exit(0)
                    Application.Exit()
                Case "/install"
                    ' The install form saves its connection string with the other settings, so they
                    ' are read, or written for the first time, before it opens.
                    ReadProps()
                    ' The dialog runs modally, and the process exits once it closes, without
                    ' showing the main window.
                    Dim f As New frmInstallDatabase
                    f.ShowDialog()
                    Environment.Exit(0)
                    Application.Exit()
            End Select
        End If
        ' Normal startup: the saved layout is applied first, then the status bar totals are
        ' filled.
        ReadProps()
        StatusReport()
        Dim opt As New Options
        Dim opts As Options.Opts
        opts = opt.Read()
        ' An empty ISAServer option enables both import entry points; any other value disables
        ' them.
        If opts.ISAServer = "" Then
            btnImportLogs.Enabled = True
            mnuImport.Enabled = True
        Else
            btnImportLogs.Enabled = False
            mnuImport.Enabled = False
        End If
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        '
        ' exit form: closing the main form ends the program; under Mono, Application.Exit would
        ' close it without FormClosed, so neither the monitor would stop nor the settings be saved
        '
        Me.Close()
    End Sub

    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click

        ImportLogs()

    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim f As New frmAbout
        f.ShowDialog()
    End Sub

    Private Sub mnuInstallDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInstallDatabase.Click
        Dim f As New frmInstallDatabase
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Queries Reports.Traffic for three ranges, each bounded by Converting.FromDate and ToDate,
    ''' and shows received/sent/sum for each. Any exception is swallowed, so labels not yet reached
    ''' keep their previous text.
    ''' </summary>
    Private Sub StatusReport()
        Try
            Dim traffic As New Reports
            Dim today As Reports.Traffics = Nothing
            Dim yesterday As Reports.Traffics = Nothing
            Dim month As Reports.Traffics = Nothing
            today = traffic.Traffic(Converting.FromDate(Now), Converting.ToDate(Now))
            ToolStripStatusLabel1.Text = "Today: " & Converting.Bytes(today.BytesRcvd) & _
                "/" & Converting.Bytes(today.BytesSent) & "/" & _
                Converting.Bytes(today.BytesSum)
            ' Uses the same day bounds as today, shifted back one day, so on the 1st of a month
            ' this covers the last day of the previous month.
            yesterday = traffic.Traffic(Converting.FromDate(Now.AddDays(-1)), Converting.ToDate(Now.AddDays(-1)))
            ToolStripStatusLabel2.Text = "Yesterday: " & Converting.Bytes(yesterday.BytesRcvd) & _
                "/" & Converting.Bytes(yesterday.BytesSent) & "/" & _
                Converting.Bytes(yesterday.BytesSum)
            ' The month range runs from the 1st of the current month through now; on 17 March it
            ' covers 1 to 17 March.
            Dim d As Date = New Date(Now.Year, Now.Month, 1)
            month = traffic.Traffic(Converting.FromDate(d), Converting.ToDate(Now))
            ToolStripStatusLabel3.Text = "Current month: " & _
                Converting.Bytes(month.BytesRcvd) & "/" & _
                Converting.Bytes(month.BytesSent) & "/" & _
                Converting.Bytes(month.BytesSum)
        Catch
        End Try
    End Sub

    Private Sub mnuAccessRule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAccessRule.Click
        Dim f As New frmAccessRule
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the home page in Internet Explorer by starting IExplore.exe with the URL as its
    ''' argument.
    ''' </summary>
    Private Sub mnuHomePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHomePage.Click
        Process.Start("IExplore.exe", "http://www.vendor.example/")
    End Sub

    Private Sub btnImportLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportLogs.Click

        ImportLogs()

    End Sub
    ''' <summary>
    ''' The import dialog is modal, so StatusReport runs only after it closes and the totals then
    ''' include the imported data.
    ''' </summary>
    Private Sub ImportLogs()
        Dim f As New frmImportLogs
        f.ShowDialog()
        StatusReport()
    End Sub
    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' The help file is expected next to the executable, in the startup folder.
        System.Windows.Forms.Help.ShowHelp(Me, Application.StartupPath & "\ISAStats.chm")
    End Sub

    Private Sub ReadProps()
        Dim Settings As New Settings
        Dim p As Settings.Props = Nothing
        p = Settings.Read
        ' First means no settings were saved yet; in that case the designer's current values are
        ' written out through SaveProps instead of being applied.
        If Not p.First Then
            '
            ' main form
            '
            Me.Left = p.Left
            Me.Top = p.Top
            Me.Width = p.Width
            Me.Height = p.Height
            ' Bounds are applied before the window state, so a window restored to Normal takes the
            ' saved position and size.
            If p.Maximized Then
                WindowState = FormWindowState.Maximized
            Else
                WindowState = FormWindowState.Normal
            End If
            '
            ' users
            '
            UsersTabControl1.UsersLike = p.Users_UsersLike
            UsersTabControl1.UsersTop = p.Users_UsersTop
            UsersTabControl1.HostsLike = p.Users_HostsLike
            UsersTabControl1.HostsTop = p.Users_HostsTop
            UsersTabControl1.HostsField = p.Users_HostsField
            UsersTabControl1.UsersField = p.Users_UsersField
            '
            ' hosts
            '
            SitesTabControl1.UsersLike = p.Hosts_UsersLike
            SitesTabControl1.UsersTop = p.Hosts_UsersTop
            SitesTabControl1.HostsLike = p.Hosts_HostsLike
            SitesTabControl1.HostsTop = p.Hosts_HostsTop
            SitesTabControl1.HostsField = p.Hosts_HostsField
            SitesTabControl1.UsersField = p.Hosts_UsersField
            '
            ' monitor
            '
            MonitorControl1.UsersContains = p.Monitor_UsersContains
            MonitorControl1.HostsContains = p.Monitor_HostsContains
            MonitorControl1.MaxLines = p.Monitor_MaxLines
        Else
            SaveProps()
        End If
    End Sub
    Private Sub SaveProps()
        Dim Settings As New Settings
        Dim p As Settings.Props = Nothing
        '
        ' main form
        '
        If Me.WindowState = FormWindowState.Maximized Then
            p.Maximized = True
        Else
            p.Left = Me.Left
            p.Top = Me.Top
            p.Width = Me.Width
            p.Height = Me.Height
            p.Maximized = False
        End If
        '
        ' users
        '
        p.Users_UsersLike = UsersTabControl1.UsersLike
        p.Users_UsersTop = UsersTabControl1.UsersTop
        p.Users_HostsLike = UsersTabControl1.HostsLike
        p.Users_HostsTop = UsersTabControl1.HostsTop
        p.Users_HostsField = UsersTabControl1.HostsField
        p.Users_UsersField = UsersTabControl1.UsersField
        '
        ' hosts
        '
        p.Hosts_UsersLike = SitesTabControl1.UsersLike
        p.Hosts_UsersTop = SitesTabControl1.UsersTop
        p.Hosts_HostsLike = SitesTabControl1.HostsLike
        p.Hosts_HostsTop = SitesTabControl1.HostsTop
        p.Hosts_HostsField = SitesTabControl1.HostsField
        p.Hosts_UsersField = SitesTabControl1.UsersField
        '
        ' monitor
        '
        p.Monitor_UsersContains = MonitorControl1.UsersContains
        p.Monitor_HostsContains = MonitorControl1.HostsContains
        p.Monitor_MaxLines = MonitorControl1.MaxLines
        '
        ' write settings
        '
        Settings.Save(p)
    End Sub

    Private Sub mnuReportsYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportsYear.Click
        Dim f As New frmReportYear
        f.ShowDialog()
    End Sub

    Private Sub mnuReportsMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportsMonth.Click
        Dim f As New frmReportMonth
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the same year report dialog as mnuReportsYear, from another menu entry.
    ''' </summary>
    Private Sub YearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YearToolStripMenuItem.Click
        Dim f As New frmReportYear
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the same month report dialog as mnuReportsMonth.
    ''' </summary>
    Private Sub MonthToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonthToolStripMenuItem.Click
        Dim f As New frmReportMonth
        f.ShowDialog()
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        Dim f As New frmOptions
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' The toolbar button and mnuBlockDomain both open the block-domain dialog modally.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim f As New frmBlockDomain
        f.ShowDialog()
    End Sub

    Private Sub mnuBlockDomain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBlockDomain.Click
        Dim f As New frmBlockDomain
        f.ShowDialog()
    End Sub
End Class
