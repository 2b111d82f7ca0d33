<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportMain
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource2 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource3 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportMain))
        Me.UsersStatsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SitesStatsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LogStatsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        CType(Me.UsersStatsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SitesStatsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogStatsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UsersStatsBindingSource
        '
        Me.UsersStatsBindingSource.DataSource = GetType(ISAStats.UsersStats)
        '
        'SitesStatsBindingSource
        '
        Me.SitesStatsBindingSource.DataSource = GetType(ISAStats.SitesStats)
        '
        'LogStatsBindingSource
        '
        Me.LogStatsBindingSource.DataSource = GetType(ISAStats.LogStats)
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource1.Name = "ISAStats_UsersStats"
        ReportDataSource1.Value = Me.UsersStatsBindingSource
        ReportDataSource2.Name = "ISAStats_SitesStats"
        ReportDataSource2.Value = Me.SitesStatsBindingSource
        ReportDataSource3.Name = "ISAStats_LogStats"
        ReportDataSource3.Value = Me.LogStatsBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource2)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource3)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "ISAStats.ReportMain.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.Size = New System.Drawing.Size(692, 566)
        Me.ReportViewer1.TabIndex = 0
        '
        'frmReportMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 566)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReportMain"
        Me.Text = "Report Main"
        CType(Me.UsersStatsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SitesStatsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogStatsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents UsersStatsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SitesStatsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LogStatsBindingSource As System.Windows.Forms.BindingSource

End Class
