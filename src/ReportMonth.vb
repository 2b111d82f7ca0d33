''' <summary>
''' Holds one row of a monthly traffic report: a day number, a month name, and received, sent and
''' total byte counts, exposed as plain read-write properties.
''' </summary>
Public Class ReportMonth
    Private _Day As Integer
    Private _MonthName As String
    Private _BytesRcvd As Long
    Private _BytesSent As Long
    Private _BytesSum As Long

    ''' <summary>
    ''' Leaves every field at its default: 0 for the numbers and Nothing for MonthName.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' MonthName is not set here and stays Nothing. BytesSum is stored as passed rather than
    ''' computed from BytesRcvd and BytesSent, so the caller must keep them consistent.
    ''' </summary>
    Public Sub New(ByVal Day As Integer, ByVal BytesRcvd As Long, ByVal BytesSent As Long, ByVal BytesSum As Long)
        Me._Day = Day
        Me._BytesRcvd = BytesRcvd
        Me._BytesSent = BytesSent
        Me._BytesSum = BytesSum
    End Sub

    Public Property MonthName() As String
        Get
            Return Me._MonthName
        End Get
        Set(ByVal value As String)
            Me._MonthName = value
        End Set
    End Property

    ''' <summary>
    ''' Day has no range check.
    ''' </summary>
    Public Property Day() As Integer
        Get
            Return Me._Day
        End Get
        Set(ByVal value As Integer)
            Me._Day = value
        End Set
    End Property

    Public Property BytesRcvd() As Long
        Get
            Return Me._BytesRcvd
        End Get
        Set(ByVal value As Long)
            Me._BytesRcvd = value
        End Set
    End Property

    Public Property BytesSent() As Long
        Get
            Return Me._BytesSent
        End Get
        Set(ByVal value As Long)
            Me._BytesSent = value
        End Set
    End Property

    Public Property BytesSum() As Long
        Get
            Return Me._BytesSum
        End Get
        Set(ByVal value As Long)
            Me._BytesSum = value
        End Set
    End Property
End Class
