''' <summary>
''' Checks the Converting helpers: day bounds that clip a moment to the start and last second of its
''' day, byte counts written in binary units, and URLs cut down to their last segment.
''' </summary>
Public Class ConvertingTests
    <Fact>
    Public Sub DayBoundsDropTheTimeAndEndAtTheLastSecond()
        Dim d As New DateTime(2026, 3, 5, 14, 20, 11)
        Assert.Equal(New DateTime(2026, 3, 5, 0, 0, 0), Converting.FromDate(d))
        Assert.Equal(New DateTime(2026, 3, 5, 23, 59, 59), Converting.ToDate(d))
    End Sub

    <Fact>
    Public Sub BytesUseBinaryUnitsFromTheirThresholds()
        Dim sep As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Assert.Equal("1023", Converting.Bytes(1023))
        Assert.Equal("1" & sep & "00 K", Converting.Bytes(1024))
        ' 1536 is 1.5 × 1024, so it shows as 1.50 K, while 1023 stays a bare count with no unit.
        Assert.Equal("1" & sep & "50 K", Converting.Bytes(1536))
        Assert.Equal("1" & sep & "00 M", Converting.Bytes(1048576))
        Assert.Equal("2" & sep & "00 G", Converting.Bytes(2147483648L))
    End Sub

    <Fact>
    Public Sub LongUrlsKeepOnlyTheirLastSegment()
        Assert.Equal("http://a.example/x", Converting.TrimmingUrl("http://a.example/x", 50))
        ' The result can run past the limit: twelve characters here for a limit of ten.
        Assert.Equal(".../page.htm", Converting.TrimmingUrl("http://a.example/long/path/page.htm", 10))
    End Sub
End Class
