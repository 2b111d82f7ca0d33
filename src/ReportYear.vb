''' <summary>
''' Holds one month's traffic figures for a report: a month name with received, sent and total byte
''' counts, plus a year. The four-argument constructor fills every field except Year, which stays
''' Nothing until it is set through its property. BytesSum is stored exactly as passed in. It is not
''' recomputed from BytesRcvd and BytesSent, so callers must keep it consistent themselves.
''' </summary>
Public Class ReportYear
	Private _Year As String

	Private _MonthName As String

	Private _BytesRcvd As Long

	Private _BytesSent As Long

	Private _BytesSum As Long

	Public Sub New()
	End Sub

	Public Sub New(MonthName As String, BytesRcvd As Long, BytesSent As Long, BytesSum As Long)
		Me._MonthName = MonthName
		Me._BytesRcvd = BytesRcvd
		Me._BytesSent = BytesSent
		Me._BytesSum = BytesSum
	End Sub

	Public Property Year() As String
		Get
			Return _Year
		End Get
		Set(value As String)
			_Year = value
		End Set
	End Property
	Public Property MonthName() As String
		Get
			Return _MonthName
		End Get
		Set(value As String)
			_MonthName = value
		End Set
	End Property
	Public Property BytesRcvd() As Long
		Get
			Return _BytesRcvd
		End Get
		Set(value As Long)
			_BytesRcvd = value
		End Set
	End Property
	Public Property BytesSent() As Long
		Get
			Return _BytesSent
		End Get
		Set(value As Long)
			_BytesSent = value
		End Set
	End Property
	Public Property BytesSum() As Long
		Get
			Return _BytesSum
		End Get
		Set(value As Long)
			_BytesSum = value
		End Set
	End Property
End Class
