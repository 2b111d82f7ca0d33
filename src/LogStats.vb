''' <summary>
''' Carries one statistics entry for display: a date range, a traffic total held as text, and the
''' client and site it belongs to. All of these go through plain properties that store values
''' without checks.
''' </summary>
Public Class LogStats
    Private _DateFrom As DateTime
    Private _DateTo As DateTime
    Private _TrafficSum As String
    Private _ClientName As String
    Private _SiteName As String

    ''' <summary>
    ''' Nothing checks that DateFrom is not after DateTo.
    ''' </summary>
    Public Property DateFrom() As DateTime
        Get
            Return _DateFrom
        End Get
        Set(ByVal value As DateTime)
            _DateFrom = value
        End Set
    End Property

    Public Property DateTo() As DateTime
        Get
            Return _DateTo
        End Get
        Set(ByVal value As DateTime)
            _DateTo = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a String, so the total is not summed or compared numerically here; formatted text
    ''' like that from Converting.Bytes fits.
    ''' </summary>
    Public Property TrafficSum() As String
        Get
            Return _TrafficSum
        End Get
        Set(ByVal value As String)
            _TrafficSum = value
        End Set
    End Property

    Public Property ClientName() As String
        Get
            Return _ClientName
        End Get
        Set(ByVal value As String)
            _ClientName = value
        End Set
    End Property

    Public Property SiteName() As String
        Get
            Return _SiteName
        End Get
        Set(ByVal value As String)
            _SiteName = value
        End Set
    End Property

End Class
