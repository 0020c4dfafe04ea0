Namespace AppLogging
''' <summary>
''' Values follow declaration order, so Normal is 0, Background 1, Do_Not_Log 2.
''' </summary>
Public Enum CallLogModes
    ''' <summary>
    ''' Default behaviors.
    ''' </summary>
    Normal

    ''' <summary>
    ''' Background operation.
    ''' </summary>
    Background

    ''' <summary>
    ''' The call is not logged.
    ''' </summary>
    Do_Not_Log

End Enum
End Namespace
