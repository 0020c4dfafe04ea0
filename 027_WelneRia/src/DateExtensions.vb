''' <summary>
''' Date extension methods returning midnight of the first and last day of the week containing a
''' date, where the week starts on a chosen weekday.
''' </summary>
Module DateExtensions
    <System.Runtime.CompilerServices.Extension()>
    Function StartOfWeek(ByVal aDate As Date, ByVal StartW As DayOfWeek) As Date
        Dim aWeekday As Integer = CInt(aDate.DayOfWeek) - CInt(StartW)
        ' Wraps negative offsets: Sunday (0) in a Monday-start week gives -1, becomes 6 days back.
        If (aWeekday < 0) Then aWeekday += 7
        Return aDate.AddDays(-1 * aWeekday).Date()
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Function EndOfWeek(ByVal aDate As Date, ByVal StartW As DayOfWeek) As Date
        Dim aWeekday As Integer = CInt(aDate.DayOfWeek) - CInt(StartW)
        If (aWeekday < 0) Then aWeekday += 7
        ' Days left until the week's last day, e.g. offset 6 gives 0.
        aWeekday = 6 - aWeekday
        Return aDate.AddDays(aWeekday).Date()
    End Function
End Module
