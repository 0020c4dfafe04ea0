' Two compliance actions, 1 and 2; an unset variable holds 0, which neither names.
Namespace Compliance
    Public Enum ActionTypes
        LogOnly = 1
        Escalate = 2
    End Enum
End Namespace
