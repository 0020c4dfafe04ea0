' Outcome codes for an operation; TimedOut aliases Timeout, both equal 2.
Namespace AGarlaNo
Public Enum ResultType
    OK = 1
    Timeout = 2
    ZeroReadWrite = 3
    TimedOut = Timeout
End Enum
End Namespace
