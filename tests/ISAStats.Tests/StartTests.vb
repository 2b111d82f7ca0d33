<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensWithUsersHostsAndMonitorTabs()
        Using f As New frmMain
            f.Show()
            Application.DoEvents()
            ' The tabs and the top menu items must appear in exactly this order.
            Assert.Equal(New String() {"Users", "Hosts", "Monitor"}, f.TabControl1.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray)
            Assert.Equal(New String() {"File", "Reports", "Tools", "Help"}, f.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray)
            ' The toolbar stands below the menu, inside the panel that holds both.
            Assert.Equal(f.MenuStrip1.Bottom, f.ToolStrip1.Top)
            ' The top panel ends where the toolbar ends, so nothing else sits in it.
            Assert.Equal(f.ToolStrip1.Bottom, f.ToolStripContainer1.TopToolStripPanel.Height)
            ' The list on the Hosts tab carries an image list of three images.
            Assert.Equal(3, f.SitesTabControl1.SitesStatsListControl1.ImageList1.Images.Count)
        End Using
    End Sub
End Class
