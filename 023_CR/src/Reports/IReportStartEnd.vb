' Contract for objects that carry a report start and end DateTime.
Imports CR.General
Imports GPI
Namespace Reports
Public Interface IReportStartEnd
    Property ReportStart As DateTime
    Property ReportEnd As DateTime

End Interface
End Namespace
