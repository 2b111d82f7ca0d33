' Stand-in for FPCLib's array policy: the access rules of an array, kept in its PolicyRules.txt
' (one rule a line: name, tab, Allow or Deny).
Namespace FPCLib

    Public Enum FpcPolicyRuleActions
        fpcPolicyRuleActionAllow = 0
        fpcPolicyRuleActionDeny = 1
    End Enum

    Public Class FPCArrayPolicy
        Private _PolicyRules As FPCPolicyRules

        Friend Sub New(ByVal File As String)
            _PolicyRules = New FPCPolicyRules(File)
        End Sub

        Public ReadOnly Property PolicyRules As FPCPolicyRules
            Get
                Return _PolicyRules
            End Get
        End Property
    End Class

    Public Class FPCPolicyRules
        Private _File As String
        Private _Added As New List(Of FPCPolicyRule)

        Friend Sub New(ByVal File As String)
            _File = File
        End Sub

        ''' <summary>
        ''' The new rule allows until its Action is changed, and is written by the next Save.
        ''' </summary>
        Public Function AddAccessRule(ByVal Name As String) As FPCPolicyRule
            Dim rule As New FPCPolicyRule(Name)
            _Added.Add(rule)
            Return rule
        End Function

        ''' <summary>
        ''' Appends the rules added since the last Save.
        ''' </summary>
        Public Sub Save()
            Dim lines As New List(Of String)
            For Each rule As FPCPolicyRule In _Added
                lines.Add(rule.Name & ControlChars.Tab & If(rule.Action = FpcPolicyRuleActions.fpcPolicyRuleActionDeny, "Deny", "Allow"))
            Next
            IO.File.AppendAllLines(_File, lines)
            _Added.Clear()
        End Sub
    End Class

    Public Class FPCPolicyRule
        Friend Name As String
        Private _Action As FpcPolicyRuleActions = FpcPolicyRuleActions.fpcPolicyRuleActionAllow

        Friend Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub

        Public Property Action As FpcPolicyRuleActions
            Get
                Return _Action
            End Get
            Set(ByVal value As FpcPolicyRuleActions)
                _Action = value
            End Set
        End Property
    End Class

End Namespace
