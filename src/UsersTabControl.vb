''' <summary>
''' The Users tab: users by traffic above, the chosen user's hosts below.
''' </summary>
Public Class UsersTabControl
    ''' <summary>
    ''' Each of these properties reads and writes the control that Button1_Click or the Selected
    ''' handler reads, so a value set here takes effect at the next Generate or the next user
    ''' chosen.
    ''' </summary>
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

    ' The period of the users shown, as it was when Generate was pressed.
    Private datFrom, datTo As Date

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The hosts list is cleared first, because the hosts it shows belong to a user from the
        ' previous results.
        SitesStatsListControl2.ClearView()
        ' The period is kept in fields so that later host lists use the same period as the users
        ' list.
        datFrom = Converting.FromDate(DateTimePicker1.Value) : datTo = Converting.ToDate(DateTimePicker2.Value)
        UsersStatsListControl1.View( _
            datFrom, datTo, _
            txtUsersLike.Text, numUsersTop.Value, cmbUsersField.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Uses the period saved by the last Generate, not the pickers' current values, so the hosts
    ''' match the users shown; the host filter, top count and field are read as they are now.
    ''' </summary>
    Private Sub UsersStatsListControl1_Selected(ByVal ClientName As String) Handles UsersStatsListControl1.Selected
        SitesStatsListControl2.View( _
            datFrom, datTo, _
            ClientName, txtHostLike.Text, numHostsTop.Value, cmbHostsField.SelectedIndex)
    End Sub

    Private Sub UsersTabControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any day of the current month gives the 1st of that month at midnight; the end picker
        ' keeps its own value.
        DateTimePicker1.Value = New DateTime(Now.Year, Now.Month, 1, 0, 0, 0)
    End Sub
End Class
