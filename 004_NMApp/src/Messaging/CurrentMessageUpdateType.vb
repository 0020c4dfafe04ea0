Namespace Messaging
    ''' <summary>
    ''' Three update kinds; zero is not a defined value.
    ''' </summary>
    Public Enum CurrentMessageUpdateType
        Create_Call = 1
        Transfer_Call = 2
        Manual_Dispatch = 3
        ScheduledCall = Create_Call
        Transfer = Transfer_Call
        TransferMessage = Transfer_Call
        Dispatch = Manual_Dispatch
        ASSIGNED_FOR_DISPATCH = Manual_Dispatch
        ManualEscalation = 4
        NormalMessage = 5
        UserAvailableUpdate = 6
    End Enum
End Namespace
