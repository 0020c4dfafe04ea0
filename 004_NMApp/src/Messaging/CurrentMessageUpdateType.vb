Namespace Messaging
    ''' <summary>
    ''' Three update kinds; zero is not a defined value.
    ''' </summary>
    Public Enum CurrentMessageUpdateType
        Create_Call = 1
        Transfer_Call = 2
        Manual_Dispatch = 3
    End Enum
End Namespace
