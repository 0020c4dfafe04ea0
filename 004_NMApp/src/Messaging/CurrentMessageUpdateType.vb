Namespace Messaging
    ''' <summary>
    ''' Three update kinds; zero is not a defined value. Mono's ToString picks a value's name by its
    ''' place in this order, which keeps the three first names (the transfer dialog's captions).
    ''' </summary>
    Public Enum CurrentMessageUpdateType
        ScheduledCall = Create_Call
        NormalMessage = Create_Call
        Create_Call = 1
        Transfer = Transfer_Call
        TransferMessage = Transfer_Call
        Transfer_Call = 2
        UserAvailableUpdate = Transfer_Call
        Dispatch = Manual_Dispatch
        Manual_Dispatch = 3
        ASSIGNED_FOR_DISPATCH = Manual_Dispatch
        ManualEscalation = Manual_Dispatch
    End Enum
End Namespace
