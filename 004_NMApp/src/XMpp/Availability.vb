Namespace XMpp
    ''' <summary>
    ''' Offline is 0, so an unset availability reads as offline.
    ''' </summary>
    Public Enum Availability
        Offline = 0
        Online = 1
        Away = 2 ' Away 
        Chat = 3 ' Free for chat 
        DoNotDisturb = 4 ' Do not disturb 
        ExtendedAway = 5
    End Enum
End Namespace
