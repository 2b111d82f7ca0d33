''' <summary>
''' Adds a domain to the ISA Server's set of blocked domains.
''' </summary>
Public Class frmBlockDomain
    Const BlockedDomainsSet As String = "Blocked Domains"

    Public Property DomainName() As String
        Get
            Return txtDomainName.Text
        End Get
        Set(ByVal value As String)
            txtDomainName.Text = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If DomainName.Trim = "" Then
            MessageBox.Show("Enter the domain to block.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            ' The server is chosen as the Monitor does: no name means this machine's array.
            Dim fpc As New FPCLib.FPC, arr As FPCLib.FPCArray, o As Options.Opts = New Options().Read
            If o.ISAServer = "" Then arr = fpc.GetContainingArray() Else arr = fpc.Arrays.Connect(o.ISAServer, "", "", "")
            Dim domains As FPCLib.FPCDomainNameSet = arr.RuleElements.DomainNameSets.Item(BlockedDomainsSet)
            domains.Add(DomainName.Trim)
            domains.Save()
            If o.ISAServer <> "" Then fpc.Arrays.Disconnect(arr)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Messages.ErrorMessage(Me.Text, ex.Message, ex.ToString)
        End Try
    End Sub
End Class
