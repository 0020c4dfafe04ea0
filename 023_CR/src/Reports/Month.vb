' Months numbered 1 to 12, starting with January, matching calendar month numbers.
Namespace Reports
Public Enum Month
    January = 1
    February
    March
    April
    May
    June
    July
    August
    September
    October
    November
    December
End Enum
End Namespace
