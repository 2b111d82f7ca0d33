' Stand-in for FPCLib's rule elements: the domain name sets of an array, one file a set in its
' DomainNameSets folder (DomainNameSets/<SetName>.txt, one domain a line).
Namespace FPCLib

    Public Class FPCRuleElements
        Private _DomainNameSets As FPCDomainNameSets

        Friend Sub New(ByVal Folder As String)
            _DomainNameSets = New FPCDomainNameSets(Folder)
        End Sub

        Public ReadOnly Property DomainNameSets As FPCDomainNameSets
            Get
                Return _DomainNameSets
            End Get
        End Property
    End Class

    Public Class FPCDomainNameSets
        Private _Folder As String

        Friend Sub New(ByVal Folder As String)
            _Folder = Folder
        End Sub

        ''' <summary>
        ''' The set as saved; a set without a file is empty.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Name As String) As FPCDomainNameSet
            Get
                Return New FPCDomainNameSet(IO.Path.Combine(_Folder, Name & ".txt"))
            End Get
        End Property
    End Class

    Public Class FPCDomainNameSet
        Private _File As String
        Private _Domains As New List(Of String)

        Friend Sub New(ByVal File As String)
            _File = File
            If IO.File.Exists(File) Then _Domains.AddRange(IO.File.ReadAllLines(File))
        End Sub

        ''' <summary>
        ''' Kept in memory until Save; a domain already in the set is not added again.
        ''' </summary>
        Public Sub Add(ByVal Domain As String)
            If Not _Domains.Contains(Domain) Then _Domains.Add(Domain)
        End Sub

        Public Sub Save()
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(_File))
            IO.File.WriteAllLines(_File, _Domains)
        End Sub
    End Class

End Namespace
