Namespace AppLogging
    ''' <summary>
    ''' Values run from Error at 0 up to Verbose at 4.
    ''' </summary>
    Public Enum AppLogLevel
        [Error] = 0
        Warning = 1
        Info = 2
        Debug = 3
        Verbose = 4
    End Enum
End Namespace
