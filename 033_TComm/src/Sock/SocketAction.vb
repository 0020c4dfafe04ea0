' Socket operation identifiers, numbered consecutively from Connect = 1 to EndAccept = 9.
Namespace Sock
Public Enum SocketAction
    Connect = 1
    Write = 2
    Read = 3
    Bind = 4
    BeginAccept = 5
    BeginRead = 6
    TryReceiveAfterSend = 7
    Close = 8
    EndAccept = 9
End Enum
End Namespace
