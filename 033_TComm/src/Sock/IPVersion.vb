' IP version selector; each member's value equals its version number.
Namespace Sock
Public Enum IPVersion
    Version6 = 6
    Version4 = 4
End Enum
End Namespace
