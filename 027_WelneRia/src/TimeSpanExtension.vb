''' <summary>
''' Formats a TimeSpan as hours:minutes:seconds, with whole days added into the hours.
''' </summary>
Module TimeSpanExtension
  <Runtime.CompilerServices.Extension()> _
  Public Function GetFormattedString(ts As TimeSpan) As String
    ' 1 day 2:03:04 gives "26:03:04"; milliseconds are dropped.
    Return (ts.Days * 24 + ts.Hours).ToString("D2") & ":" & ts.Minutes.ToString("D2") & ":" & ts.Seconds.ToString("D2")
  End Function

End Module
