''' <summary>
''' Settings kept between starts, the Help menu, and Exit.
''' </summary>
Public Class WindowTests
    <Fact>
    Public Sub BoundsAndFiltersAreSavedOnCloseAndRestoredOnTheNextStart()
        Using f As New frmMain
            f.Show()
            ' The window is made Normal before its bounds are set, so that the 700 by 500 size
            ' belongs to a normal window rather than a maximized one.
            f.WindowState = FormWindowState.Normal
            f.Bounds = New Drawing.Rectangle(40, 30, 700, 500)
            f.UsersTabControl1.UsersLike = "bob%"
            f.UsersTabControl1.HostsField = 2
            f.SitesTabControl1.HostsTop = 5
            f.MonitorControl1.HostsContains = "%.example"
            f.MonitorControl1.MaxLines = 50
            ' Closing here, before the second frmMain is made, is what saves the bounds and
            ' filters that the next form reads back.
            f.Close()
        End Using
        Using f As New frmMain
            f.Show()
            Assert.Equal(New Drawing.Size(700, 500), f.Size)
            Assert.Equal("bob%", f.UsersTabControl1.UsersLike)
            Assert.Equal(2, f.UsersTabControl1.HostsField)
            Assert.Equal(5, f.SitesTabControl1.HostsTop)
            Assert.Equal("%.example", f.MonitorControl1.HostsContains)
            Assert.Equal(50, f.MonitorControl1.MaxLines)
        End Using
    End Sub

    <Fact>
    Public Sub HelpMenuOpensTheHelpFileTheHomePageAndAbout()
        Dim opened As String = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("ISASTATS_OPENED", opened)
        Using f As New frmMain
            f.Show()
            f.mnuHelp.PerformClick()
            f.mnuHomePage.PerformClick()
            ' The file from GetTempFileName starts empty, and each of the two menu clicks must add
            ' one line; Pump returns whether two lines arrived within ten seconds.
            Assert.True(Pump(Function() IO.File.ReadAllLines(opened).Length = 2))
            Dim about As String = Nothing
            ' The handler is set up before the click because the About box is modal: PerformClick
            ' returns only after the timer's handler has read the title and version and pressed
            ' OK.
            OnDialog("frmAbout", Sub(d)
                                     Dim a As frmAbout = d
                                     about = a.lblTitle.Text & " " & a.lblVersion.Text
                                     a.btnOK.PerformClick()
                                 End Sub)
            f.mnuAbout.PerformClick()
            Assert.Equal("ISA Stats Version 1.0.0.0", about)
        End Using
        Dim lines As String() = IO.File.ReadAllLines(opened)
        Assert.Contains(lines, Function(l) l.StartsWith("helpviewer ") AndAlso l.EndsWith("/ISAStats.chm"))
        Assert.Contains(lines, Function(l) l.StartsWith("IExplore.exe http://"))
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindowAndSavesItsSettings()
        Using f As New frmMain
            f.Show()
            f.UsersTabControl1.UsersTop = 7
            f.mnuExit.PerformClick()
            ' Pump waits until the form is hidden, then the Settings read proves that Exit saved
            ' UsersTop.
            Assert.True(Pump(Function() Not f.Visible))
        End Using
        Assert.Equal(7, New Settings().Read().Users_UsersTop)
    End Sub
End Class
