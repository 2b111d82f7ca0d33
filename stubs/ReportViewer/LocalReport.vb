' Stand-in for Microsoft ReportViewer's LocalReport and ReportDataSource: which embedded RDLC
' report to show, and the named data sources that fill its data sets.
Imports System.Collections.ObjectModel
Imports System.Runtime.CompilerServices

Namespace Microsoft.Reporting.WinForms

    Public Class ReportDataSource
        Private _Name As String
        Private _Value As Object

        Public Sub New()
        End Sub

        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        ''' <summary>
        ''' A BindingSource, an IList, a DataTable or a single object.
        ''' </summary>
        Public Property Value As Object
            Get
                Return _Value
            End Get
            Set(ByVal value As Object)
                _Value = value
            End Set
        End Property
    End Class

    Public Class LocalReport
        Private _DataSources As New Collection(Of ReportDataSource)
        Private _ReportEmbeddedResource As String
        Private _ResourceAssembly As System.Reflection.Assembly

        Public ReadOnly Property DataSources As Collection(Of ReportDataSource)
            Get
                Return _DataSources
            End Get
        End Property

        ''' <summary>
        ''' The manifest resource name of the RDLC, looked up in the assembly that set it.
        ''' </summary>
        Public Property ReportEmbeddedResource As String
            Get
                Return _ReportEmbeddedResource
            End Get
            <MethodImpl(MethodImplOptions.NoInlining)>
            Set(ByVal value As String)
                _ReportEmbeddedResource = value
                _ResourceAssembly = System.Reflection.Assembly.GetCallingAssembly()
            End Set
        End Property

        Friend Function LoadDefinition() As Xml.XmlDocument
            Dim stream As IO.Stream = Nothing
            If _ResourceAssembly IsNot Nothing AndAlso _ReportEmbeddedResource IsNot Nothing Then
                stream = _ResourceAssembly.GetManifestResourceStream(_ReportEmbeddedResource)
            End If
            If stream Is Nothing Then
                Throw New InvalidOperationException("ReportViewer: the report definition '" & _ReportEmbeddedResource & "' is not an embedded resource of " & If(_ResourceAssembly Is Nothing, "any assembly", _ResourceAssembly.GetName().Name) & ".")
            End If
            Dim doc As New Xml.XmlDocument
            Using stream
                doc.Load(stream)
            End Using
            Return doc
        End Function
    End Class

End Namespace
