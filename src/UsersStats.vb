''' <summary>
''' Holds one client's traffic counters alongside separately settable display strings for received,
''' sent, total and percent. Each property is a plain get and set over its own private field. The
''' string properties are never derived from the numeric ones, so whoever fills the object must set
''' both forms. The parameterless constructor leaves every field at its default, while the
''' four-argument one sets only the name and numeric fields.
''' </summary>
Public Class UsersStats
    Private _ClientName As String
    Private _BytesRcvd As Long
    Private _BytesSent As Long
    Private _BytesSum As Long
    ''' <summary>
    ''' These text forms start as Nothing and stay independent of the Long counters above.
    ''' </summary>
    Private _strBytesRcvd As String
    Private _strBytesSent As String
    Private _strBytesSum As String
    Private _strPercent As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' BytesSum is stored as given and is not checked against BytesRcvd plus BytesSent.
    ''' </summary>
    Public Sub New(ByVal ClientName As String, ByVal BytesRcvd As Long, ByVal BytesSent As Long, ByVal BytesSum As Long)
        _ClientName = ClientName
        _BytesRcvd = BytesRcvd
        _BytesSent = BytesSent
        _BytesSum = BytesSum
    End Sub

    Property ClientName As String
        Get
            ClientName = _ClientName
        End Get
        Set(ByVal value As String)
            _ClientName = value
        End Set
    End Property

    Property BytesRcvd As Long
        Get
            BytesRcvd = _BytesRcvd
        End Get
        Set(ByVal value As Long)
            _BytesRcvd = value
        End Set
    End Property

    Property BytesSent As Long
        Get
            BytesSent = _BytesSent
        End Get
        Set(ByVal value As Long)
            _BytesSent = value
        End Set
    End Property

    Property BytesSum As Long
        Get
            BytesSum = _BytesSum
        End Get
        Set(ByVal value As Long)
            _BytesSum = value
        End Set
    End Property

    Property BytesRcvdString As String
        Get
            BytesRcvdString = _strBytesRcvd
        End Get
        Set(ByVal value As String)
            _strBytesRcvd = value
        End Set
    End Property

    Property BytesSentString As String
        Get
            BytesSentString = _strBytesSent
        End Get
        Set(ByVal value As String)
            _strBytesSent = value
        End Set
    End Property

    Property BytesSumString As String
        Get
            BytesSumString = _strBytesSum
        End Get
        Set(ByVal value As String)
            _strBytesSum = value
        End Set
    End Property

    Property PercentString As String
        Get
            PercentString = _strPercent
        End Get
        Set(ByVal value As String)
            _strPercent = value
        End Set
    End Property
End Class
