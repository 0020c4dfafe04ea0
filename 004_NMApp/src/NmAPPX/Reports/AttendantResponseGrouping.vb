' Report grouping: none, at 0, the default, or by notification group.
Namespace NmAPPX.Reports
    Public Enum AttendantResponseGrouping
        None = 0
        NotificationGroup = 1
        NotGrouped = None
        NotificationsIn1Group = NotificationGroup
    End Enum
End Namespace
