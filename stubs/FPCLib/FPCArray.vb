' Stand-in for FPCLib's FPCArray: one ISA Server array, kept as the folder <data root>/<Name>/.
Namespace FPCLib

    Public Class FPCArray
        Private _Name As String
        Private _LogViewer As FPCLogViewer
        Private _RuleElements As FPCRuleElements
        Private _ArrayPolicy As FPCArrayPolicy

        Friend Sub New(ByVal Name As String, ByVal Folder As String)
            _Name = Name
            _LogViewer = New FPCLogViewer(IO.Path.Combine(Folder, "WebProxyLog.txt"))
            _RuleElements = New FPCRuleElements(IO.Path.Combine(Folder, "DomainNameSets"))
            _ArrayPolicy = New FPCArrayPolicy(IO.Path.Combine(Folder, "PolicyRules.txt"))
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property LogViewer As FPCLogViewer
            Get
                Return _LogViewer
            End Get
        End Property

        Public ReadOnly Property RuleElements As FPCRuleElements
            Get
                Return _RuleElements
            End Get
        End Property

        Public ReadOnly Property ArrayPolicy As FPCArrayPolicy
            Get
                Return _ArrayPolicy
            End Get
        End Property
    End Class

End Namespace
