''' <summary>
''' Adds an access rule, allowing or denying, to the ISA Server's array policy.
''' </summary>
Public Class frmAccessRule
    Private Sub frmAccessRule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 1 is the entry that btnOK_Click turns into Deny, so a new rule denies unless
        ' changed.
        cmbAction.SelectedIndex = 1
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A blank or all-space name stops here, before any connection is made.
        If txtRuleName.Text.Trim = "" Then
            MessageBox.Show("Enter the rule name.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            Dim fpc As New FPCLib.FPC, arr As FPCLib.FPCArray, o As Options.Opts = New Options().Read
            ' No server name means this machine's own array; otherwise the named array is
            ' connected with empty credentials.
            If o.ISAServer = "" Then arr = fpc.GetContainingArray() Else arr = fpc.Arrays.Connect(o.ISAServer, "", "", "")
            Dim rule As FPCLib.FPCPolicyRule = arr.ArrayPolicy.PolicyRules.AddAccessRule(txtRuleName.Text.Trim)
            If cmbAction.SelectedIndex = 1 Then
                rule.Action = FPCLib.FpcPolicyRuleActions.fpcPolicyRuleActionDeny
            Else
                rule.Action = FPCLib.FpcPolicyRuleActions.fpcPolicyRuleActionAllow
            End If
            arr.ArrayPolicy.PolicyRules.Save()
            ' Only an array opened through Connect is disconnected.
            If o.ISAServer <> "" Then fpc.Arrays.Disconnect(arr)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' On failure the form stays open, so the user can correct the input and press OK
            ' again.
            Messages.ErrorMessage(Me.Text, ex.Message, ex.ToString)
        End Try
    End Sub
End Class
