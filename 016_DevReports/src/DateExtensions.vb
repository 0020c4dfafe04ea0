Imports System.Runtime.CompilerServices

''' <summary>
''' Schedule dates for DevStartEndDates: the start of the period that holds a given time.
''' </summary>
Public Module DateExtensions

    ''' <summary>
    ''' The latest date at or before dtnow that is a whole number of periods from startDate (before
    ''' or after it). Day with start 1 Mar 08:00 and now 10 Mar 07:00 gives 9 Mar 08:00.
    ''' </summary>
    <Extension()>
    Public Function GettCurrentScheduledDate(dtnow As Date, period As DateInterval, startDate As Date) As Date
        Dim n As Long = DateDiff(period, startDate, dtnow)
        ' DateDiff counts calendar boundaries, so step to the exact count each way.
        While DateAdd(period, n, startDate) > dtnow
            n -= 1
        End While
        While DateAdd(period, n + 1, startDate) <= dtnow
            n += 1
        End While
        Return DateAdd(period, n, startDate)
    End Function

    ''' <summary>
    ''' The latest day at or before dtnow's date that falls on dow, with dtnow's time. On a Wednesday,
    ''' Monday gives two days back and Wednesday gives the same day.
    ''' </summary>
    <Extension()>
    Public Function GetThisDatofWeekDate(dtnow As Date, dow As DayOfWeek) As Date
        Return dtnow.AddDays(-((dtnow.DayOfWeek - dow + 7) Mod 7))
    End Function

End Module
