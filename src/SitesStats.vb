''' <summary>
''' Holds one site's traffic row: a host name, received, sent and total byte counts, and four text
''' properties for display. The report methods fill it through the default constructor and the
''' property setters. Nothing in this class converts numbers to text or computes a percentage, so
''' the text properties stay Nothing until a caller sets them. The four-argument constructor stores
''' BytesSum as given, without recomputing it from the other two counts.
''' </summary>
Public Class SitesStats
	Private _HostName As String  'название сайта
	Private _BytesRcvd As Long   'получено
	Private _BytesSent As Long   'отправлено
	Private _BytesSum As Long    'всего

	''' <summary>
	''' Text forms of the numeric fields and a percentage. They are independent of the Long fields
	''' and are not updated when those change.
	''' </summary>
	Private _strBytesRcvd As String
	Private _strBytesSent As String
	Private _strBytesSum As String
	Private _strPercent As String

	Public Sub New()
	End Sub
	Public Sub New(ByVal HostName As String, ByVal BytesRcvd As Long, ByVal BytesSent As Long, ByVal BytesSum As Long)
		_HostName = HostName
		_BytesRcvd = BytesRcvd
		_BytesSent = BytesSent
		_BytesSum = BytesSum
	End Sub

	Public Property HostName() As String
		Get
			Return _HostName
		End Get
		Set(ByVal value As String)
			_HostName = value
		End Set
	End Property
	Public Property BytesRcvd() As Long
		Get
			Return _BytesRcvd
		End Get
		Set(ByVal value As Long)
			_BytesRcvd = value
		End Set
	End Property
	Public Property BytesSent() As Long
		Get
			Return _BytesSent
		End Get
		Set(ByVal value As Long)
			_BytesSent = value
		End Set
	End Property
	Public Property BytesSum() As Long
		Get
			Return _BytesSum
		End Get
		Set(ByVal value As Long)
			_BytesSum = value
		End Set
	End Property
	Public Property BytesRcvdString() As String
		Get
			Return _strBytesRcvd
		End Get
		Set(ByVal value As String)
			_strBytesRcvd = value
		End Set
	End Property
	Public Property BytesSentString() As String
		Get
			Return _strBytesSent
		End Get
		Set(ByVal value As String)
			_strBytesSent = value
		End Set
	End Property
	Public Property BytesSumString() As String
		Get
			Return _strBytesSum
		End Get
		Set(ByVal value As String)
			_strBytesSum = value
		End Set
	End Property
	Public Property PercentString() As String
		Get
			Return _strPercent
		End Get
		Set(ByVal value As String)
			_strPercent = value
		End Set
	End Property
End Class
