''' <summary>
''' Builds traffic reports from the Stats table and the Clients and Sites tables it joins to,
''' working through a new Data object on each call. Each method puts the report's named parameters
''' (date range, LIKE masks, exact names) into a Hashtable whose keys match the @ placeholders in
''' its SQL text. The TOP count and the ORDER BY clause are instead composed into the SQL text from
''' integers. List methods call Data.Query and map the columns of the first table, by position, into
''' UsersStats or SitesStats objects. The total, per-name and date-range methods use a single
''' aggregate row or Data.QueryScalar. No state is kept between calls, so the methods can be called
''' in any order.
''' </summary>
Public Class Reports
	''' <summary>
	''' Отчет по пользователям
	''' </summary>
	''' <param name="datFrom">Дата начала отчета</param>
	''' <param name="datTo">Дата конца отчета</param>
	''' <param name="UsersLike">Маска по пользователям</param>
	''' <param name="Top">Количество строк в TOP отчета</param>
	''' <param name="Field">0 = по алфавиту, 1 = получено, 2 = отправлено, 3 = всего</param>
	Public Function Users(ByVal datFrom As Date, ByVal datTo As Date, ByVal UsersLike As String, ByVal Top As Integer, ByVal Field As Integer) As Generic.List(Of UsersStats)
		Dim lst As New Generic.List(Of UsersStats), ds As New DataSet, myHash As New Hashtable, d As New Data, TopStr As String
		Dim FieldOrder As String
		' A Nothing mask becomes an empty string. Under LIKE an empty pattern matches only empty
		' names, so a caller wanting every user must pass a wildcard pattern.
		myHash.Add("@datFrom", datFrom) : myHash.Add("@datTo", datTo) : myHash.Add("@UsersLike", If(UsersLike, ""))
		Dim i As Integer, obj As UsersStats

		' Top of zero or less leaves TopStr empty, so every grouped row is returned. For example,
		' Top = 10 produces "SELECT TOP 10  Clients.ClientName, ...".
		TopStr = "" : If Top > 0 Then TopStr = "TOP " & Top.ToString

		' Field 0 sorts by name ascending, and 1 to 3 sort the chosen sum descending so the
		' heaviest users come first. Any other value leaves FieldOrder empty, and the row order is
		' then whatever the database returns.
		FieldOrder = "" : Select Case Field
			Case 0 : FieldOrder = "ORDER BY Clients.ClientName"
			Case 1 : FieldOrder = "ORDER BY SumRcvd DESC"
			Case 2 : FieldOrder = "ORDER BY SumSent DESC"
			Case 3 : FieldOrder = "ORDER BY SumAll DESC"
		End Select
		' Sums are taken per client name over all Stats rows whose LogDate lies in the inclusive
		' BETWEEN range. The SELECT column order (name, received, sent, total) is what the loop
		' below reads by index 0 to 3.
		ds = d.Query("SELECT " & TopStr & " Clients.ClientName, SUM(Stats.BytesRcvd) AS SumRcvd, SUM(Stats.BytesSent) AS SumSent, SUM(Stats.BytesRcvd+Stats.BytesSent) AS SumAll FROM Clients INNER JOIN Stats ON Clients.ClientId = Stats.ClientId WHERE LogDate BETWEEN @datFrom AND @datTo AND Clients.ClientName LIKE @UsersLike GROUP BY Clients.ClientName " & FieldOrder, myHash)
		' When nothing matches, the table has no rows, the loop body never runs and an empty list
		' is returned. Each Item value is an Object that is converted implicitly to the property's
		' type.
		For i = 0 To ds.Tables(0).Rows.Count - 1
			obj = New UsersStats
			obj.ClientName = ds.Tables(0).Rows(i).Item(0)
			obj.BytesRcvd = ds.Tables(0).Rows(i).Item(1)
			obj.BytesSent = ds.Tables(0).Rows(i).Item(2)
			' The total here comes from the SumAll column computed by the database.
			obj.BytesSum = ds.Tables(0).Rows(i).Item(3)
			lst.Add(obj)
		Next
		Users = lst
	End Function

	''' <summary>
	''' Отчет по пользователям
	''' </summary>
	''' <param name="datFrom">Дата начала отчета</param>
	''' <param name="datTo">Дата конца отчета</param>
	''' <param name="SiteName">Хост</param>
	''' <param name="UsersLike">Маска по пользователям</param>
	''' <param name="Top">Количество строк в TOP отчета</param>
	''' <param name="Field">0 = по алфавиту, 1 = получено, 2 = отправлено, 3 = всего</param>
	Public Function UsersByHost(ByVal datFrom As Date, ByVal datTo As Date, ByVal SiteName As String, ByVal UsersLike As String, ByVal Top As Integer, ByVal Field As Integer) As Generic.List(Of UsersStats)
		Dim lst As New Generic.List(Of UsersStats), ds As New DataSet, myHash As New Hashtable, d As New Data, TopStr As String
		Dim FieldOrder As String
		' SiteName is compared with = rather than LIKE, so it must be the exact stored site name.
		' Nothing becomes an empty string, which matches only a site whose name is empty.
		myHash.Add("@datFrom", datFrom) : myHash.Add("@datTo", datTo) : myHash.Add("@SiteName", If(SiteName, "")) : myHash.Add("@UsersLike", If(UsersLike, ""))
		Dim i As Integer, obj As UsersStats

		TopStr = "" : If Top > 0 Then TopStr = "TOP " & Top.ToString

		FieldOrder = "" : Select Case Field
			Case 0 : FieldOrder = "ORDER BY Clients.ClientName"
			Case 1 : FieldOrder = "ORDER BY SumRcvd DESC"
			Case 2 : FieldOrder = "ORDER BY SumSent DESC"
			Case 3 : FieldOrder = "ORDER BY SumAll DESC"
		End Select
		' The extra join to Sites limits each client's sums to traffic for that one site. Grouping
		' is still by client name, so each client appears once.
		ds = d.Query("SELECT " & TopStr & " Clients.ClientName, SUM(Stats.BytesRcvd) AS SumRcvd, SUM(Stats.BytesSent) AS SumSent, SUM(Stats.BytesRcvd+Stats.BytesSent) AS SumAll " &
		 "FROM Clients INNER JOIN Stats ON Clients.ClientId = Stats.ClientId INNER JOIN Sites ON Stats.SiteId = Sites.SiteId " &
		 "WHERE Sites.SiteName=@SiteName AND LogDate BETWEEN @datFrom AND @datTo AND Clients.ClientName LIKE @UsersLike GROUP BY Clients.ClientName " & FieldOrder, myHash)
		For i = 0 To ds.Tables(0).Rows.Count - 1
			obj = New UsersStats
			obj.ClientName = ds.Tables(0).Rows(i).Item(0)
			obj.BytesRcvd = ds.Tables(0).Rows(i).Item(1)
			obj.BytesSent = ds.Tables(0).Rows(i).Item(2)
			' The total is computed in code from the two sums rather than read from column 3. For
			' example, 1500 received and 500 sent give 2000.
			obj.BytesSum = obj.BytesRcvd + obj.BytesSent
			lst.Add(obj)
		Next
		UsersByHost = lst
	End Function

	''' <summary>
	''' Отчет по пользователям в порядке убывания трафика
	''' </summary>
	''' <param name="datFrom">Дата начала отчета</param>
	''' <param name="datTo">Дата конца отчета</param>
	''' <param name="Top">Количество строк в TOP отчета</param>
	Public Function UsersSortByTraf(ByVal datFrom As Date, ByVal datTo As Date, ByVal Top As Integer) As Generic.List(Of UsersStats)
		Dim lst As New Generic.List(Of UsersStats), ds As New DataSet, myHash As New Hashtable, d As New Data
		myHash.Add("@datFrom", datFrom) : myHash.Add("@datTo", datTo)
		Dim i As Integer, obj As UsersStats
		' Both query texts are the same apart from the TOP clause. Top of zero or less returns
		' every client, always ordered by total traffic descending and with no name mask.
		If Top > 0 Then
			ds = d.Query("SELECT TOP " & Top.ToString & " Clients.ClientName, SUM(Stats.BytesRcvd) AS SumRcvd, SUM(Stats.BytesSent) AS SumSent, SUM(Stats.BytesRcvd+Stats.BytesSent) AS SumAll FROM Clients INNER JOIN Stats ON Clients.ClientId = Stats.ClientId WHERE LogDate BETWEEN @datFrom AND @datTo GROUP BY Clients.ClientName ORDER BY SumAll DESC", myHash)
		Else
			ds = d.Query("SELECT Clients.ClientName, SUM(Stats.BytesRcvd) AS SumRcvd, SUM(Stats.BytesSent) AS SumSent, SUM(Stats.BytesRcvd+Stats.BytesSent) AS SumAll FROM Clients INNER JOIN Stats ON Clients.ClientId = Stats.ClientId WHERE LogDate BETWEEN @datFrom AND @datTo GROUP BY Clients.ClientName ORDER BY SumAll DESC", myHash)
		End If
		For i = 0 To ds.Tables(0).Rows.Count - 1
			obj = New UsersStats
			obj.ClientName = ds.Tables(0).Rows(i).Item(0)
			obj.BytesRcvd = ds.Tables(0).Rows(i).Item(1)
			obj.BytesSent = ds.Tables(0).Rows(i).Item(2)
			' Total = received + sent, as in UsersByHost.
			obj.BytesSum = obj.BytesRcvd + obj.BytesSent
			lst.Add(obj)
		Next
		UsersSortByTraf = lst
	End Function

	''' <summary>
	''' Отчет по сайтам
	''' </summary>
	''' <param name="datFrom">Дата начала отчета</param>
	''' <param name="datTo">Дата конца отчета</param>
	''' <param name="HostsLike">Маска по сайтам</param>
	''' <param name="Top">Количество строк в TOP отчета</param>
	''' <param name="Field">0 = по алфавиту, 1 = получено, 2 = отправлено, 3 = всего</param>
	Public Function Sites(ByVal datFrom As Date, ByVal datTo As Date, ByVal HostsLike As String, ByVal Top As Integer, ByVal Field As Integer) As Generic.List(Of SitesStats)
		Dim lst As New Generic.List(Of SitesStats), ds As New DataSet, myHash As New Hashtable, d As New Data
		' Same Nothing-to-empty rule as the user mask in Users. An empty pattern matches only
		' empty site names.
		myHash.Add("@datFrom", datFrom) : myHash.Add("@datTo", datTo) : myHash.Add("@HostsLike", If(HostsLike, ""))
		Dim i As Integer, obj As SitesStats, TopStr As String
		Dim FieldOrder As String

		TopStr = "" : If Top > 0 Then TopStr = "TOP " & Top.ToString
		FieldOrder = "" : Select Case Field
			Case 0 : FieldOrder = "ORDER BY Sites.SiteName"
			Case 1 : FieldOrder = "ORDER BY SumRcvd DESC"
			Case 2 : FieldOrder = "ORDER BY SumSent DESC"
			Case 3 : FieldOrder = "ORDER BY SumAll DESC"
		End Select
		' Grouping is by site name, so each site appears once with its sums over every client in
		' the date range.
		ds = d.Query("SELECT " & TopStr & " Sites.SiteName, SUM(Stats.BytesRcvd) AS SumRcvd, SUM(Stats.BytesSent) AS SumSent, SUM(Stats.BytesRcvd+Stats.BytesSent) AS SumAll FROM Sites INNER JOIN Stats ON Sites.SiteId = Stats.SiteId " & _
		 "WHERE LogDate BETWEEN @datFrom AND @datTo AND Sites.SiteName LIKE @HostsLike GROUP BY Sites.SiteName " & FieldOrder, myHash)
		For i = 0 To ds.Tables(0).Rows.Count - 1
			obj = New SitesStats
			obj.HostName = ds.Tables(0).Rows(i).Item(0)
			obj.BytesRcvd = ds.Tables(0).Rows(i).Item(1)
			obj.BytesSent = ds.Tables(0).Rows(i).Item(2)
			' Column 3 (SumAll) supplies the total, as in Users.
			obj.BytesSum = ds.Tables(0).Rows(i).Item(3)
			lst.Add(obj)
		Next
		Sites = lst
	End Function

	''' <summary>
	''' Отчет по сайтам
	''' </summary>
	''' <param name="datFrom">Дата начала отчета</param>
	''' <param name="datTo">Дата конца отчета</param>
	''' <param name="ClientName">Пользователь</param>
	''' <param name="HostsLike">Маска по сайтам</param>
	''' <param name="Top">Количество строк в TOP отчета</param>
	''' <param name="Field">0 = по алфавиту, 1 = получено, 2 = отправлено, 3 = всего</param>
	Public Function SitesByUser(ByVal datFrom As Date, ByVal datTo As Date, ByVal ClientName As String, ByVal HostsLike As String, ByVal Top As Integer, ByVal Field As Integer) As Generic.List(Of SitesStats)
		Dim lst As New Generic.List(Of SitesStats), ds As New DataSet, myHash As New Hashtable, d As New Data
		' ClientName is matched exactly with =, while HostsLike is a LIKE pattern. Each is
		' replaced by an empty string when Nothing.
		myHash.Add("@datFrom", datFrom) : myHash.Add("@datTo", datTo) : myHash.Add("@ClientName", If(ClientName, "")) : myHash.Add("@HostsLike", If(HostsLike, ""))
		Dim i As Integer, obj As SitesStats, TopStr As String
		Dim FieldOrder As String

		TopStr = "" : If Top > 0 Then TopStr = "TOP " & Top.ToString
		FieldOrder = "" : Select Case Field
			Case 0 : FieldOrder = "ORDER BY Sites.SiteName"
			Case 1 : FieldOrder = "ORDER BY SumRcvd DESC"
			Case 2 : FieldOrder = "ORDER BY SumSent DESC"
			Case 3 : FieldOrder = "ORDER BY SumAll DESC"
		End Select
		' The join to Clients narrows the per-site sums to one client's traffic, giving the sites
		' that one user visited.
		ds = d.Query("SELECT " & TopStr & " Sites.SiteName, SUM(Stats.BytesRcvd) AS SumRcvd, SUM(Stats.BytesSent) AS SumSent, SUM(Stats.BytesRcvd+Stats.BytesSent) AS SumAll " &
		 "FROM Sites INNER JOIN Stats ON Sites.SiteId = Stats.SiteId INNER JOIN Clients ON Stats.ClientId = Clients.ClientId " &
		 "WHERE Clients.ClientName=@ClientName AND LogDate BETWEEN @datFrom AND @datTo AND Sites.SiteName LIKE @HostsLike GROUP BY Sites.SiteName " & FieldOrder, myHash)
		For i = 0 To ds.Tables(0).Rows.Count - 1
			obj = New SitesStats
			obj.HostName = ds.Tables(0).Rows(i).Item(0)
			obj.BytesRcvd = ds.Tables(0).Rows(i).Item(1)
			obj.BytesSent = ds.Tables(0).Rows(i).Item(2)
			obj.BytesSum = ds.Tables(0).Rows(i).Item(3)
			lst.Add(obj)
		Next
		SitesByUser = lst
	End Function

	''' <summary>
	''' Отчет по сайтам в порядке убывания трафика
	''' </summary>
	''' <param name="datFrom">Дата начала отчета</param>
	''' <param name="datTo">Дата конца отчета</param>
	''' <param name="Top">Количество строк в TOP отчета</param>
	Public Function SitesSortByTraf(ByVal datFrom As Date, ByVal datTo As Date, ByVal Top As Integer) As Generic.List(Of SitesStats)
		Dim lst As New Generic.List(Of SitesStats), ds As New DataSet, myHash As New Hashtable, d As New Data
		myHash.Add("@datFrom", datFrom) : myHash.Add("@datTo", datTo)
		Dim i As Integer, obj As SitesStats
		' As in UsersSortByTraf, only the TOP clause differs between the two texts, and Top of
		' zero or less returns all sites ordered by total descending.
		If Top > 0 Then
			ds = d.Query("SELECT TOP " & Top.ToString & " Sites.SiteName, SUM(Stats.BytesRcvd) AS SumRcvd, SUM(Stats.BytesSent) AS SumSent, SUM(Stats.BytesRcvd+Stats.BytesSent) AS SumAll FROM Sites INNER JOIN Stats ON Sites.SiteId = Stats.SiteId WHERE LogDate BETWEEN @datFrom AND @datTo GROUP BY Sites.SiteName ORDER BY SumAll DESC", myHash)
		Else
			ds = d.Query("SELECT Sites.SiteName, SUM(Stats.BytesRcvd) AS SumRcvd, SUM(Stats.BytesSent) AS SumSent, SUM(Stats.BytesRcvd+Stats.BytesSent) AS SumAll FROM Sites INNER JOIN Stats ON Sites.SiteId = Stats.SiteId WHERE LogDate BETWEEN @datFrom AND @datTo GROUP BY Sites.SiteName ORDER BY SumAll DESC", myHash)
		End If
		For i = 0 To ds.Tables(0).Rows.Count - 1
			obj = New SitesStats
			obj.HostName = ds.Tables(0).Rows(i).Item(0)
			obj.BytesRcvd = ds.Tables(0).Rows(i).Item(1)
			obj.BytesSent = ds.Tables(0).Rows(i).Item(2)
			' The total is computed in code. For example, 700 received and 300 sent give 1000.
			obj.BytesSum = obj.BytesRcvd + obj.BytesSent
			lst.Add(obj)
		Next
		SitesSortByTraf = lst
	End Function

	''' <summary>
	''' Value holder returned by Traffic. BytesSum is filled there as the sum of the other two
	''' fields.
	''' </summary>
	Structure Traffics
		Dim BytesRcvd As Long, BytesSent As Long, BytesSum As Long
	End Structure
	''' <summary>
	''' Суммарный трафик, прошедший через прокси-сервер
	''' </summary>
	''' <param name="datFrom">Дата начала отчета</param>
	''' <param name="datTo">Дата конца отчета</param>
	Public Function Traffic(ByVal datFrom As Date, ByVal datTo As Date) As Traffics
		Dim ds As New DataSet, myHash As New Hashtable, d As New Data
		Dim tr As New Traffics
		myHash.Add("@datFrom", datFrom) : myHash.Add("@datTo", datTo)
		' An aggregate with no GROUP BY always yields exactly one row, even for an empty range.
		' Its sums are then NULL, so Rows(0) exists and the checks below turn each NULL into 0.
		ds = d.Query("SELECT SUM(BytesRcvd) AS SumRcvd, SUM(BytesSent) AS SumSent FROM Stats WHERE LogDate BETWEEN @datFrom AND @datTo", myHash)
		If IsDBNull(ds.Tables(0).Rows(0).Item(0)) Then
			tr.BytesRcvd = 0
		Else
			tr.BytesRcvd = ds.Tables(0).Rows(0).Item(0)
		End If
		If IsDBNull(ds.Tables(0).Rows(0).Item(1)) Then
			tr.BytesSent = 0
		Else
			tr.BytesSent = ds.Tables(0).Rows(0).Item(1)
		End If
		' For example, 5000 received and 1000 sent give a BytesSum of 6000. For an empty range all
		' three fields are 0.
		tr.BytesSum = tr.BytesRcvd + tr.BytesSent
		Traffic = tr
	End Function

	''' <summary>
	''' Трафик по определенному пользователю
	''' </summary>
	''' <param name="datFrom">Дата начала отчета</param>
	''' <param name="datTo">Дата конца отчета</param>
	''' <param name="ClientName">Логин пользователя</param>
	Public Function TrafficByUsers(ByVal datFrom As Date, ByVal datTo As Date, ByVal ClientName As String) As Long
		Dim myHash As New Hashtable, d As New Data
		myHash.Add("@datFrom", datFrom) : myHash.Add("@datTo", datTo) : myHash.Add("@ClientName", ClientName)
		' SUM over no matching rows yields DBNull rather than an empty result. This happens for an
		' unknown client or an empty range, and it is mapped to 0 below.
		Dim res As Object = d.QueryScalar("SELECT SUM(Stats.BytesRcvd+Stats.BytesSent) AS SumAll FROM Clients INNER JOIN Stats ON Clients.ClientId = Stats.ClientId WHERE Stats.LogDate BETWEEN @datFrom AND @datTo AND Clients.ClientName=@ClientName", myHash)
		If IsDBNull(res) Then Return 0
		' The Object result is converted implicitly to Long.
		Return res
	End Function
	''' <summary>
	''' Трафик по определенному сайту
	''' </summary>
	''' <param name="datFrom">Дата начала отчета</param>
	''' <param name="datTo">Дата конца отчета</param>
	''' <param name="HostName">Сайт</param>
	Public Function TrafficBySites(ByVal datFrom As Date, ByVal datTo As Date, ByVal HostName As String) As Long
		Dim myHash As New Hashtable, d As New Data
		myHash.Add("@datFrom", datFrom) : myHash.Add("@datTo", datTo) : myHash.Add("@SiteName", HostName)
		' Same pattern as TrafficByUsers, with an exact match on the site name instead of the
		' client name.
		Dim res As Object = d.QueryScalar("SELECT SUM(Stats.BytesRcvd+Stats.BytesSent) AS SumAll FROM Sites INNER JOIN Stats ON Sites.SiteId = Stats.SiteId WHERE Stats.LogDate BETWEEN @datFrom AND @datTo AND Sites.SiteName=@SiteName", myHash)
		If IsDBNull(res) Then Return 0
		Return res
	End Function

	''' <summary>
	''' Получить минимальную дату в БД
	''' </summary>
	Public Function GetMinDate() As Date
		Dim d As New Data
		' MIN over an empty Stats table is NULL. In that case the current date and time is
		' returned.
		Dim tmp As Object = d.QueryScalar("SELECT MIN(Stats.LogDate) FROM Stats")
		If IsDBNull(tmp) Then Return Now
		Return CDate(tmp)
	End Function
	''' <summary>
	''' Получили максимальную дату в БД
	''' </summary>
	Public Function GetMaxDate() As Date
		Dim d As New Data
		Dim tmp As Object = d.QueryScalar("SELECT MAX(Stats.LogDate) FROM Stats")
		' MAX over an empty table is NULL as well. With no data, GetMinDate and GetMaxDate both
		' fall back to Now.
		If IsDBNull(tmp) Then Return Now
		Return CDate(tmp)
	End Function

End Class
