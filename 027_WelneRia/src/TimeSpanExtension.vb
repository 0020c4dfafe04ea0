Module TimeSpanExtension
  <Runtime.CompilerServices.Extension()> _
  Public Function GetFormattedString(ts As TimeSpan) As String
    ' Whole days are dropped, so 26 hours formats as 02:00:00.
    Return ts.Hours.ToString("D2") & ":" & ts.Minutes.ToString("D2") & ":" & ts.Seconds.ToString("D2")
  End Function

End Module
