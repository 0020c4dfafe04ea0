' Report grouping keys, a closed-call filter and days of the week.
Namespace Reports
    Public Enum PGrouping
        Tier = 1
        Product = 2
        Member_Name = 3
        Zone = 4
        MemberId = 5
    End Enum

    ''' <summary>
    ''' Closed_Calls is -1 and Non_Closed_Calls is 0, the integers VB gives True and False.
    ''' </summary>
    Public Enum ClosedCallType
        All_Calls = 1
        Closed_Calls = -1
        Non_Closed_Calls = 0
    End Enum

    ''' <summary>
    ''' Sunday is 0 through Saturday 6, the same as .NET's DayOfWeek.
    ''' </summary>
    Public Enum RoprtDaysofWek
        Sunday = 0
        Monday = 1
        Tuesday = 2
        Wednesday = 3
        Thursday = 4
        Friday = 5
        Saturday = 6
    End Enum

End Namespace
