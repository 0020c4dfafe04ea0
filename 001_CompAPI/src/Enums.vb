''' <summary>
''' Numeric codes for event, action, assessment, alert, location and person kinds; incident,
''' assessment and person values are saved as these numbers.
''' </summary>
Public Enum EventTypes
    Venue_Incident = 1
    Machine_Incident = 2
    Third_Party_Incident = 3
    Compliance_Check = 4
End Enum
Public Enum ActionType
    LogOnly = 1
    Escalate = 2
End Enum
Public Enum AssessmentTypes
    Visual = 1
    Verbal = 2
End Enum
Public Enum PlayerAlertTypes
    Not_Initialiased = 0
    CashTrax = 1
    Not_A_Player_Alert = 2
    Other_Player_Alert = 3
End Enum

Public Enum LocationTypes
    Machine_Group = 1
    Compliance = 2
    MachineGroup_and_Compliance = 3
End Enum
Public Enum PersonTypes
    Person_Of_Interest = 1
    Reporting_Person = 2
End Enum
