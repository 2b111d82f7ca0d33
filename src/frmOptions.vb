''' <summary>
''' Edits the single stored option, the ISA Server name that the rule forms read; the name is
''' trimmed on OK, and an empty name selects this machine's array.
''' </summary>
Public Class frmOptions
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim opt As New Options
        txtISAServer.Text = opt.Read().ISAServer
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim opt As New Options
        Dim opts As Options.Opts
        opts.ISAServer = txtISAServer.Text.Trim
        opt.Save(opts)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
