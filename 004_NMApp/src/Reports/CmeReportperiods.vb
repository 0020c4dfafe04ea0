' Minutes, Daily, Weekly and Monthly reuse ScheduledPeriods' numbers 8, 4, 5 and 2, and 9 to 12
' add further period modes.
Namespace Reports

    Public Enum CmeReportperiods
        Minutes = 8
        Daily = 4
        Weekly = 5
        Monthly = 2
        Days = Daily
        Weeks = Weekly
        Months = Monthly
        MinMaxAvg = 9
        weekends = 10
        ContinuouslyAdding = 11
        OneDayeach = 12
    End Enum

End Namespace
