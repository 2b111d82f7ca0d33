''' <summary>
''' A form that lists the databases reported by Stats2, lets the user tick some, and copies each
''' ticked database's user names, host names and per-user, per-host byte counts into the Clients,
''' Sites and Stats tables through Data2. On load the list is filled and ticked according to
''' ImportType, so a caller must set ImportType before the form loads. Import runs WriteStats on
''' each ticked name in turn, with ProgressBar1 counting databases and ProgressBar2 counting rows
''' within one database. Each database name is read by position: zero-based characters 7 to 14 hold
''' a yyyyMMdd date, and characters 20 to 22 hold a log number.
''' </summary>
Public Class frmImportLogs
  Public Enum ImportTypes
    All
    Last
  End Enum
  ''' <summary>
  ''' The default All ticks every listed database on load; Last ticks only those dated yesterday.
  ''' </summary>
  Private _ImportType As ImportTypes = frmImportLogs.ImportTypes.All
  Public Property ImportType() As ImportTypes
    Get
      Return _ImportType
    End Get
    Set(ByVal value As ImportTypes)
      _ImportType = value
    End Set
  End Property

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Me.Close()
  End Sub

  Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
    ' Import runs to completion on the UI thread before the form closes.
    Import()
    Me.Close()
  End Sub

  Private Sub frmImportLogs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim s As New Stats2("")
    Dim DbList As New List(Of String)
    DbList = s.Databases()
    DbList.Sort()
    Me.CheckedListBox1.Items.Clear()
    For i As Integer = 0 To DbList.Count - 1
      Dim CheckState As Boolean = False
      If (_ImportType = ImportTypes.All) Then CheckState = True
      If (_ImportType = ImportTypes.Last) Then
        ' The date's substrings become year, month and day through implicit string-to-Integer
        ' conversion; a name shorter than 15 characters or without digits there throws.
        Dim DbDate As String = DbList(i).Substring(7, 8)
        Dim dt As New DateTime(DbDate.Substring(0, 4), DbDate.Substring(4, 2), DbDate.Substring(6, 2))
        Dim dtd As DateTime = Now.AddDays(-1)
        ' Year, month and day are compared separately, so the time of day is ignored.
        If (dt.Day = dtd.Day And dt.Month = dtd.Month And dt.Year = dtd.Year) Then CheckState = True
      End If
      CheckedListBox1.Items.Add(DbList(i), CheckState)
    Next
  End Sub

  Public Sub Import()
    ' Both buttons stay disabled during the loop, so the import cannot be restarted or the form
    ' closed midway.
    Me.Button3.Enabled = False
    Me.Button1.Enabled = False

    Me.ProgressBar1.Value = 0
    Me.ProgressBar2.Value = 0
    ' Setting the value to i + 1 after each database makes the bar reach this maximum after the
    ' last one.
    Me.ProgressBar1.Maximum = Me.CheckedListBox1.CheckedItems.Count

    For i As Integer = 0 To Me.CheckedListBox1.CheckedItems.Count - 1
      Me.Label2.Text = Me.CheckedListBox1.CheckedItems(i)
      ' Refresh repaints at once, since the loop keeps the UI thread from processing paint
      ' messages.
      Label2.Refresh()

      WriteStats(Me.CheckedListBox1.CheckedItems(i))
      Me.ProgressBar1.Value = i + 1
      Me.ProgressBar1.Refresh()
    Next

    Me.Button3.Enabled = True
    Me.Button1.Enabled = True
  End Sub

  Public Sub WriteStats(ByVal Database As String)
    Me.ProgressBar2.Value = 0

    Dim LogDateS As String = Database.Substring(7, 8)
    ' CInt throws if characters 20 to 22 are not numeric.
    Dim LogNum As Integer = CInt(Database.Substring(20, 3))

    Dim s As New Stats2(Database)
    Dim da2 As New Data2
    Me.ProgressBar2.Value = 0
    Me.ProgressBar2.Refresh()
    Me.Label1.Text = "Users list"
    Me.Label1.Refresh()
    Dim UserList As New List(Of String)
    UserList = s.UsersNames
    Me.Label1.Text = "Add new users"
    Me.Label1.Refresh()
    Me.ProgressBar2.Maximum = UserList.Count
    da2.Open()
    For i As Integer = 0 To UserList.Count - 1
      Dim up As New Hashtable
      ' Names are lowercased here and in the stats loop, so client lookups match regardless of
      ' case.
      up.Add("@ClientName", UserList(i).ToLower)
      ' Each user name is inserted only when no row has it yet.
      If da2.QueryScalar("SELECT COUNT(ClientName) FROM Clients WHERE ClientName=@ClientName", up) = 0 Then
        da2.NonQuery("INSERT INTO Clients (ClientName) VALUES (@ClientName)", up)
      End If
      ProgressBar2.Value = i
    Next
    Me.ProgressBar2.Value = 0
    Me.ProgressBar2.Refresh()
    Me.Label1.Text = "Hosts list"
    Me.Label1.Refresh()
    Dim SiteList As List(Of String)
    SiteList = s.SitesNames
    Me.Label1.Text = "Add new hosts"
    Me.Label1.Refresh()
    Me.ProgressBar2.Maximum = SiteList.Count
    For i As Integer = 0 To SiteList.Count - 1
      Dim sp As New Hashtable
      sp.Add("@SiteName", SiteList(i).ToLower)
      If da2.QueryScalar("SELECT COUNT(SiteName) FROM Sites WHERE SiteName=@SiteName", sp) = 0 Then
        da2.NonQuery("INSERT INTO Sites (SiteName) VALUES (@SiteName)", sp)
      End If
      ProgressBar2.Value = i
    Next
    ' The log date is parsed once and used as @LogDate for every stats row of this database.
    Dim dt As New DateTime(LogDateS.Substring(0, 4), LogDateS.Substring(4, 2), LogDateS.Substring(6, 2))
    Me.ProgressBar2.Value = 0
    Me.ProgressBar2.Refresh()
    Me.Label1.Text = "Add statistics"
    ' The Clients and Sites inserts above must finish first, because the stats loop looks up
    ' ClientId and SiteId by name.
    Me.Label1.Refresh()
    ' An exception ends this database's stats loop and is shown; the connection is still closed
    ' and the next checked database is imported.
    Try
      Dim ss2 As List(Of Stats2.SitesStats)
      ss2 = s.Stats
      Me.ProgressBar2.Maximum = ss2.Count
      For i As Integer = 0 To ss2.Count - 1
        Dim cp As New Hashtable
        cp.Add("@ClientName", ss2(i).ClientUserName.ToLower)
        Dim ClientId As Guid = da2.QueryScalar("SELECT ClientId FROM Clients WHERE ClientName=@ClientName", cp)
        Dim sp As New Hashtable
        sp.Add("@SiteName", ss2(i).DestHost.ToLower)
        Dim SiteId As Guid = da2.QueryScalar("SELECT SiteId FROM Sites WHERE SiteName=@SiteName", sp)
        Dim BytesRcvd As Long = ss2(i).BytesRecvd
        Dim BytesSent As Long = ss2(i).BytesSent
        Dim pl As New Hashtable
        pl.Add("@LogDate", dt)
        pl.Add("@ClientId", ClientId)
        pl.Add("@SiteId", SiteId)
        pl.Add("@BytesRcvd", BytesRcvd)
        pl.Add("@BytesSent", BytesSent)
        pl.Add("@LogNumber", LogNum)
        ' A row that matches every value, including the log number, is skipped, so importing the
        ' same database again changes nothing.
        If da2.QueryScalar("SELECT COUNT(*) FROM Stats WHERE LogDate=@LogDate AND ClientId=@ClientId AND SiteId=@SiteId AND BytesRcvd=@BytesRcvd AND BytesSent=@BytesSent AND LogNumber=@LogNumber", pl) = 0 Then
          ' A row for the same date, client and site but different bytes or log number is merged
          ' instead of duplicated.
          If da2.QueryScalar("SELECT COUNT(*) FROM Stats WHERE LogDate=@LogDate AND ClientId=@ClientId AND SiteId=@SiteId", pl) > 0 Then
            ' If several rows match, the first LogNumber returned decides the branch.
            Dim LogNumber As Integer = CInt(da2.QueryScalar("SELECT LogNumber FROM Stats WHERE LogDate=@LogDate AND ClientId=@ClientId AND SiteId=@SiteId", pl))
            If LogNumber = LogNum Then
              ' The same log number means newer totals from the same log, so they replace the
              ' stored bytes.
              da2.NonQuery("UPDATE Stats SET BytesRcvd=@BytesRcvd, BytesSent=@BytesSent WHERE LogDate=@LogDate AND ClientId=@ClientId AND SiteId=@SiteId", pl)
            ElseIf LogNumber < LogNum Then
              Dim dtst As New DataSet
              dtst = da2.Query("SELECT BytesRcvd, BytesSent FROM Stats WHERE LogDate=@LogDate AND ClientId=@ClientId AND SiteId=@SiteId", pl)
              BytesRcvd += dtst.Tables(0).Rows(0)("BytesRcvd")
              BytesSent += dtst.Tables(0).Rows(0)("BytesSent")
              pl("@BytesRcvd") = BytesRcvd
              pl("@BytesSent") = BytesSent
              da2.NonQuery("UPDATE Stats SET BytesRcvd=@BytesRcvd, BytesSent=@BytesSent, LogNumber=@LogNumber WHERE LogDate=@LogDate AND ClientId=@ClientId AND SiteId=@SiteId", pl)
            End If
          Else
            ' This is the first row for this date, client and site.
            da2.NonQuery("INSERT INTO Stats (LogDate, ClientId, SiteId, BytesRcvd, BytesSent, LogNumber) VALUES (@LogDate, @ClientId, @SiteId, @BytesRcvd, @BytesSent, @LogNumber)", pl)
          End If
        End If
        Me.ProgressBar2.Value = i
      Next
    Catch ex As Exception
      Messages.ErrorMessage(Me.Text, ex.Message, ex.ToString)
    End Try
    ' The connection is closed after the Try block, whether the stats loop finished or failed.
    da2.Close()
  End Sub

  Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
    For i As Integer = 0 To Me.CheckedListBox1.Items.Count - 1
      CheckedListBox1.SetItemChecked(i, True)
    Next
  End Sub

  Private Sub btnUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselectAll.Click
    For i As Integer = 0 To Me.CheckedListBox1.Items.Count - 1
      CheckedListBox1.SetItemChecked(i, False)
    Next
  End Sub

  ''' <summary>
  ''' Applies the same yesterday rule as loading with ImportType Last, and unticks every other item.
  ''' </summary>
  Private Sub btnSelectLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectLast.Click
    For i As Integer = 0 To Me.CheckedListBox1.Items.Count - 1
      Dim CheckState As Boolean = False
      Dim DbDate As String = Me.CheckedListBox1.Items(i).Substring(7, 8)
      Dim dt As New DateTime(DbDate.Substring(0, 4), DbDate.Substring(4, 2), DbDate.Substring(6, 2))
      Dim dtd As DateTime = Now.AddDays(-1)
      If (dt.Day = dtd.Day And dt.Month = dtd.Month And dt.Year = dtd.Year) Then CheckState = True
      CheckedListBox1.SetItemChecked(i, CheckState)
    Next
  End Sub

  ''' <summary>
  ''' Ticks only databases whose name carries today's date and unticks the rest.
  ''' </summary>
  Private Sub btnSelectToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectToday.Click
    For i As Integer = 0 To Me.CheckedListBox1.Items.Count - 1
      Dim CheckState As Boolean = False
      Dim DbDate As String = Me.CheckedListBox1.Items(i).Substring(7, 8)
      Dim dt As New DateTime(DbDate.Substring(0, 4), DbDate.Substring(4, 2), DbDate.Substring(6, 2))
      Dim dtd As DateTime = Now
      If (dt.Day = dtd.Day And dt.Month = dtd.Month And dt.Year = dtd.Year) Then CheckState = True
      CheckedListBox1.SetItemChecked(i, CheckState)
    Next
  End Sub

  ''' <summary>
  ''' Inverts each item's tick.
  ''' </summary>
  Private Sub btnSelectReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectReverse.Click
    For i As Integer = 0 To Me.CheckedListBox1.Items.Count - 1
      If CheckedListBox1.GetItemChecked(i) Then
        CheckedListBox1.SetItemChecked(i, False)
      Else
        CheckedListBox1.SetItemChecked(i, True)
      End If
    Next
  End Sub

End Class
