' Connection selector: NMCON is 0 and the archive connection ARCHCON is 1.
Namespace Serv.DataDirect
    Public Enum Connections
        ARCHCON = 1
        NMCON = 0
    End Enum
End Namespace
