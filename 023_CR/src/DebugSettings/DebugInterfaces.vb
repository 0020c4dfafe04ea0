' The log library's contracts. They live in this assembly (namespace DebugSettings) because
' CR.ThreadClasses.SafeNewThread already derives from ADebug.FileWriterObject.
Namespace Global.DebugSettings

    ''' <summary>
    ''' Something that log lines and exceptions can be written to.
    ''' </summary>
    Public Interface IDebugBase
        Sub DebugWrite(msg As String)
        Sub WriteEX(preamble As String, ex As Exception)
        Sub WriteEX(ex As Exception)
    End Interface

    ''' <summary>
    ''' A log that writes files named BaseFile_yyyy-MM-dd.txt in BasePath, and shows each line on
    ''' its DelegateForm when one is set.
    ''' </summary>
    Public Interface IDebugWriter
        Inherits IDebugBase
        Property DelegateForm As IDelegateForm
        Property BasePath As String
        Property BaseFile As String
    End Interface

    ''' <summary>
    ''' A form that shows the lines a debugger writes.
    ''' </summary>
    Public Interface IDelegateForm
        Sub LogMyMessage(msg As String)
    End Interface

    ''' <summary>
    ''' Where another program's log files are: BasePath\BaseFile_yyyy-MM-dd plus Extension.
    ''' </summary>
    Public Interface ILoggingInfo
        ReadOnly Property BasePath As String
        ReadOnly Property BaseFile As String
        ReadOnly Property Extension As String
    End Interface

    Public Interface IDebugClass
        Property Debugger As IDebugBase
    End Interface

    Public Interface IDebug
        Property Debugger As IDebugBase
    End Interface

End Namespace
