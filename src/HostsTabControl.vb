''' <summary>
''' A user control that drives a two-step report. Pressing the button loads host statistics for the
''' chosen period into the first list, and selecting a host there loads that host's user statistics
''' into the second list. The properties let outside code read or preset the filter text, top counts
''' and combo selections. The period is stored in shared fields when the button is pressed and
''' reused by the users view, so the button must be pressed before selecting a host gives a real
''' period.
''' </summary>
Public Class HostsTabControl
    Public Property UsersLike() As String
        Get
            Return txtUsersLike.Text
        End Get
        Set(ByVal value As String)
            txtUsersLike.Text = value
        End Set
    End Property
    Public Property HostsLike() As String
        Get
            Return txtHostLike.Text
        End Get
        Set(ByVal value As String)
            txtHostLike.Text = value
        End Set
    End Property
    Public Property UsersTop() As Integer
        Get
            ' NumericUpDown.Value is a Decimal, so it is implicitly converted to Integer here;
            ' setting a value outside the control's Minimum–Maximum range throws.
            Return numUsersTop.Value
        End Get
        Set(ByVal value As Integer)
            numUsersTop.Value = value
        End Set
    End Property
    Public Property HostsTop() As Integer
        Get
            Return numHostsTop.Value
        End Get
        Set(ByVal value As Integer)
            numHostsTop.Value = value
        End Set
    End Property

    Public Property HostsField() As Integer
        Get
            ' -1 means nothing is selected; setting an index beyond the item count throws.
            Return cmbHostsField.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbHostsField.SelectedIndex = value
        End Set
    End Property
    Public Property UsersField() As Integer
        Get
            Return cmbUsersField.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbUsersField.SelectedIndex = value
        End Set
    End Property

    ' The period of the hosts shown, as it was when Generate was pressed.
    Private datFrom, datTo As Date

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Emptying the users list first keeps it from showing users of a host picked in an earlier
        ' run.
        UsersStatsListControl2.ClearView()
        datFrom = Converting.FromDate(DateTimePicker1.Value) : datTo = Converting.ToDate(DateTimePicker2.Value)
        SitesStatsListControl1.View( _
            datFrom, datTo, _
            txtHostLike.Text, numHostsTop.Value, cmbHostsField.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The users filters are read when a host is chosen; the period stays that of the hosts shown,
    ''' even if the date pickers were changed after Generate.
    ''' </summary>
    Private Sub SitesStatsListControl1_Selected(ByVal SiteName As String) Handles SitesStatsListControl1.Selected
        UsersStatsListControl2.View( _
            datFrom, datTo, _
            SiteName, txtUsersLike.Text, numUsersTop.Value, cmbUsersField.SelectedIndex)
    End Sub

    Private Sub HostsTabControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Sets the start picker to the first day of the current month at midnight; the end picker
        ' is left unchanged.
        DateTimePicker1.Value = New DateTime(Now.Year, Now.Month, 1, 0, 0, 0)
    End Sub
End Class
