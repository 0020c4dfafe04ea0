Namespace AppLogging
    ''' <summary>
    ''' Values run from Error at 0 up to Verbose at 4; Background, 5, marks the entries of notify events
    ''' that are logged in the background. The other names share the value of their level.
    ''' </summary>
    Public Enum AppLogLevel
        [Error] = 0
        Warning = 1
        Info = 2
        Debug = 3
        Verbose = 4
        SEVERE = [Error]
        Log_Error = [Error]
        Failure = [Error]
        Error_AND_Issue = [Error]
        Warn = Warning
        WarningL = Warning
        High = Warning
        INFORMATION = Info
        Informative = Info
        Success = Info
        Low = Info
        Minor = Info
        Trace = Debug
        ConnTrace = Verbose
        Background = 5
    End Enum
End Namespace
