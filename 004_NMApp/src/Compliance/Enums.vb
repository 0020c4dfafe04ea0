' Compliance event kinds numbered 1 to 4, and two assessment kinds, visual and verbal.
Namespace Compliance
    Public Enum EventTypes
        Venue_Incident = 1
        Machine_Incident = 2
        Third_Party_Incident = 3
        Compliance_Check = 4
    End Enum

    Public Enum AssessmentTypes
        Visual = 1
        Verbal = 2
    End Enum
End Namespace
