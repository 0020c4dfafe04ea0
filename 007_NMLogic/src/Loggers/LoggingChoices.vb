' Lists the parts of the program a logger can serve, numbered from one, so the default value zero
' matches none of them.
Namespace Loggers
Public Enum LoggingChoices
    MessageService = 1
    Client
    Reports
    Server
    PassthroughService
    Archiver
End Enum
End Namespace
