<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsersTabControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbUsersField = New System.Windows.Forms.ComboBox
        Me.TitleControl2 = New ISAStats.TitleControl
        Me.Label3 = New System.Windows.Forms.Label
        Me.numUsersTop = New System.Windows.Forms.NumericUpDown
        Me.txtUsersLike = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbHostsField = New System.Windows.Forms.ComboBox
        Me.TitleControl3 = New ISAStats.TitleControl
        Me.numHostsTop = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtHostLike = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TitleControl1 = New ISAStats.TitleControl
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Button1 = New System.Windows.Forms.Button
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.SitesStatsListControl2 = New ISAStats.SitesStatsListControl
        Me.UsersStatsListControl1 = New ISAStats.UsersStatsListControl
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.numUsersTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.numHostsTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(192, 481)
        Me.Panel1.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbUsersField)
        Me.GroupBox3.Controls.Add(Me.TitleControl2)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.numUsersTop)
        Me.GroupBox3.Controls.Add(Me.txtUsersLike)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 104)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(184, 96)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Users parameters"
        '
        'cmbUsersField
        '
        Me.cmbUsersField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUsersField.FormattingEnabled = True
        Me.cmbUsersField.Items.AddRange(New Object() {"User", "Sent", "Recieved", "All"})
        Me.cmbUsersField.Location = New System.Drawing.Point(96, 64)
        Me.cmbUsersField.Name = "cmbUsersField"
        Me.cmbUsersField.Size = New System.Drawing.Size(80, 21)
        Me.cmbUsersField.TabIndex = 12
        '
        'TitleControl2
        '
        Me.TitleControl2.Location = New System.Drawing.Point(0, 0)
        Me.TitleControl2.Name = "TitleControl2"
        Me.TitleControl2.Size = New System.Drawing.Size(184, 20)
        Me.TitleControl2.TabIndex = 11
        Me.TitleControl2.Title = "Users parameters"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Like:"
        '
        'numUsersTop
        '
        Me.numUsersTop.Location = New System.Drawing.Point(40, 64)
        Me.numUsersTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numUsersTop.Name = "numUsersTop"
        Me.numUsersTop.Size = New System.Drawing.Size(48, 20)
        Me.numUsersTop.TabIndex = 10
        Me.numUsersTop.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'txtUsersLike
        '
        Me.txtUsersLike.Location = New System.Drawing.Point(40, 32)
        Me.txtUsersLike.Name = "txtUsersLike"
        Me.txtUsersLike.Size = New System.Drawing.Size(136, 20)
        Me.txtUsersLike.TabIndex = 2
        Me.txtUsersLike.Text = "%"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Top:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbHostsField)
        Me.GroupBox2.Controls.Add(Me.TitleControl3)
        Me.GroupBox2.Controls.Add(Me.numHostsTop)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtHostLike)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 208)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(184, 96)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Host parameters"
        '
        'cmbHostsField
        '
        Me.cmbHostsField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHostsField.FormattingEnabled = True
        Me.cmbHostsField.Items.AddRange(New Object() {"Host", "Sent", "Recieved", "All"})
        Me.cmbHostsField.Location = New System.Drawing.Point(96, 64)
        Me.cmbHostsField.Name = "cmbHostsField"
        Me.cmbHostsField.Size = New System.Drawing.Size(80, 21)
        Me.cmbHostsField.TabIndex = 7
        '
        'TitleControl3
        '
        Me.TitleControl3.Location = New System.Drawing.Point(0, 0)
        Me.TitleControl3.Name = "TitleControl3"
        Me.TitleControl3.Size = New System.Drawing.Size(184, 20)
        Me.TitleControl3.TabIndex = 12
        Me.TitleControl3.Title = "Host parameters"
        '
        'numHostsTop
        '
        Me.numHostsTop.Location = New System.Drawing.Point(40, 64)
        Me.numHostsTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numHostsTop.Name = "numHostsTop"
        Me.numHostsTop.Size = New System.Drawing.Size(48, 20)
        Me.numHostsTop.TabIndex = 11
        Me.numHostsTop.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Top:"
        '
        'txtHostLike
        '
        Me.txtHostLike.Location = New System.Drawing.Point(40, 32)
        Me.txtHostLike.Name = "txtHostLike"
        Me.txtHostLike.Size = New System.Drawing.Size(136, 20)
        Me.txtHostLike.TabIndex = 3
        Me.txtHostLike.Text = "%"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Like:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TitleControl1)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 96)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Period"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "End:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Start:"
        '
        'TitleControl1
        '
        Me.TitleControl1.Location = New System.Drawing.Point(0, 0)
        Me.TitleControl1.Name = "TitleControl1"
        Me.TitleControl1.Size = New System.Drawing.Size(184, 20)
        Me.TitleControl1.TabIndex = 10
        Me.TitleControl1.Title = "Period"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(48, 64)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(128, 20)
        Me.DateTimePicker2.TabIndex = 1
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(48, 32)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(128, 20)
        Me.DateTimePicker1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(112, 312)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Generate"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(192, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.UsersStatsListControl1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SitesStatsListControl2)
        Me.SplitContainer2.Size = New System.Drawing.Size(535, 481)
        Me.SplitContainer2.SplitterDistance = 234
        Me.SplitContainer2.TabIndex = 4
        '
        'SitesStatsListControl2
        '
        Me.SitesStatsListControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SitesStatsListControl2.Location = New System.Drawing.Point(0, 0)
        Me.SitesStatsListControl2.Name = "SitesStatsListControl2"
        Me.SitesStatsListControl2.Size = New System.Drawing.Size(535, 243)
        Me.SitesStatsListControl2.TabIndex = 0
        '
        'UsersStatsListControl1
        '
        Me.UsersStatsListControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsersStatsListControl1.Location = New System.Drawing.Point(0, 0)
        Me.UsersStatsListControl1.Name = "UsersStatsListControl1"
        Me.UsersStatsListControl1.Size = New System.Drawing.Size(535, 234)
        Me.UsersStatsListControl1.TabIndex = 0
        '
        'UsersTabControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "UsersTabControl"
        Me.Size = New System.Drawing.Size(727, 481)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.numUsersTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.numHostsTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SitesStatsListControl2 As ISAStats.SitesStatsListControl
    Friend WithEvents UsersStatsListControl1 As ISAStats.UsersStatsListControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHostLike As System.Windows.Forms.TextBox
    Friend WithEvents txtUsersLike As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numHostsTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents numUsersTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TitleControl3 As ISAStats.TitleControl
    Friend WithEvents TitleControl2 As ISAStats.TitleControl
    Friend WithEvents TitleControl1 As ISAStats.TitleControl
    Friend WithEvents cmbHostsField As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUsersField As System.Windows.Forms.ComboBox

End Class
