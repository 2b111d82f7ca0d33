''' <summary>
''' Static helpers for report values: day bounds for a date, dotted text for a numeric IPv4 address,
''' byte counts with a unit letter, and long URLs cut to their last path segment.
''' </summary>
Public Class Converting
    Public Shared Function FromDate(ByVal dat As DateTime) As DateTime
        Return New DateTime(dat.Year, dat.Month, dat.Day, 0, 0, 0)
    End Function

    Public Shared Function ToDate(ByVal dat As DateTime) As DateTime
        Return New DateTime(dat.Year, dat.Month, dat.Day, 23, 59, 59)
    End Function

    'Change IP dec. format to dotted
    Public Shared Function IP2Dotted(ByVal ip As Long) As String
        Dim t1 As Long, t2 As Long, t3 As Long, t4 As Long
        t1 = Int(ip / 16777216)
        t2 = Int((ip - (t1 * 16777216)) / 65536)
        t3 = Int((ip - (t1 * 16777216) - (t2 * 65536)) / 256)
        t4 = Int(ip - (t1 * 16777216) - (t2 * 65536) - (t3 * 256))
        Return t1.ToString & "." & t2.ToString & "." & t3.ToString & "." & t4.ToString
    End Function

    'Format bytes
    Public Shared Function Bytes(ByVal Value As Long) As String
        Dim Res As String = ""
        ' Thresholds are powers of 1024: 1536 gives "1.50 K", while 1023 returns "1023" with no
        ' unit.
        If Value >= 1073741824 Then
            Res = Format(Value / 1073741824, "0.00") & " G"
        ElseIf Value >= 1048576 Then
            Res = Format(Value / 1048576, "0.00") & " M"
        ElseIf Value >= 1024 Then
            Res = Format(Value / 1024, "0.00") & " K"
        Else
            Res = Value.ToString
        End If
        Return Res
    End Function

    'Trimming long URLs
    Public Shared Function TrimmingUrl(ByVal Str As String, ByVal MaxLength As Integer) As String
        If Str.Length > MaxLength Then
            Dim arr() As String = Str.Split("/"c)
            ' The result can still be longer than MaxLength, and a URL ending in "/" gives ".../".
            Return ".../" & arr(arr.Length - 1)
        Else
            Return Str
        End If
    End Function
End Class
