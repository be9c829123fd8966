''' <summary>
''' Returns whole seconds since the Unix epoch after converting the date to UTC. Unspecified kinds
''' are treated as local. The Double quotient is rounded to the nearest even value, not truncated,
''' so 1.5 s gives 2 and 2.5 s gives 2.
''' </summary>
Public Module DateExtensions
    Public Function ToUnixTimestamp(ByVal data As Date) As Long
        Dim sTime As New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)
        Dim tSpan As TimeSpan = data.ToUniversalTime().Subtract(sTime)
        Return tSpan.Ticks / TimeSpan.TicksPerSecond
    End Function
End Module
