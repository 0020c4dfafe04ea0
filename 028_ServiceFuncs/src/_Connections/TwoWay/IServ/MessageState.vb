' Delivery states with explicit codes: Created is -1, then Sent through Rejected are 1 to 5.
Namespace _Connections.TwoWay.IServ
    Public Enum MessageState
        Created = -1
        Sent = 1
        ConfirmedByBaseUnit = 2
        ReceivedByExtension = 3
        Accepted = 4
        Rejected = 5
    End Enum
End Namespace
