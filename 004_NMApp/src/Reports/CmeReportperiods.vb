Namespace Reports

    ''' <summary>
    ''' Values match ScheduledPeriods: Minutes 8, Days 4, Weeks 5, Months 2.
    ''' </summary>
    Public Enum CmeReportperiods
        Minutes = 8
        Daily = 4
        Weekly = 5
        Monthly = 2

    End Enum

End Namespace
