' Lists connection states, numbered from 1, so a zero value is none of them.
Namespace Serv
    Namespace Errors
        Public Enum ConnectionStatus
            Connection_Ok = 1
            Connection_Intermittent = 2
            OffLine = 3
            SQL_Service_Not_Running = 4
            Connected_WithErrors = 5
            Connection_Fail = 6
        End Enum
    End Namespace
End Namespace
