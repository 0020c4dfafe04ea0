Namespace Machines
    ''' <summary>
    ''' Supervisor is 70, matching AccessLevels.Supervisor, unlike the other members.
    ''' </summary>
    Public Enum CloseCallTypes
        AnyBody = 1
        Supervisor = 70
        Dispatched_User = 3
        Dispatched_User_and_Supervisor = 4
    End Enum

End Namespace
