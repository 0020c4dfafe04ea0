Imports DebugSettings
Namespace Global.ADebug

    ''' <summary>
    ''' Base of objects that log through a Writer (usually one of the debuggers). Send and SendEX
    ''' are the points subclasses override, e.g. to put their name in front; with no Writer set
    ''' nothing is written.
    ''' </summary>
    Public Class FileWriterObject
        Implements IDebugBase

        Public Overridable Property Writer As IDebugBase

        Public Overridable Sub Send(msg As String)
            Writer?.DebugWrite(msg)
        End Sub

        Public Overridable Sub SendEX(preamble As String, ex As Exception)
            Writer?.WriteEX(preamble, ex)
        End Sub

        Public Sub DebugWrite(msg As String) Implements IDebugBase.DebugWrite
            Send(msg)
        End Sub

        Public Sub WriteEX(preamble As String, ex As Exception) Implements IDebugBase.WriteEX
            SendEX(preamble, ex)
        End Sub

        Public Sub WriteEX(ex As Exception) Implements IDebugBase.WriteEX
            SendEX("", ex)
        End Sub
    End Class

End Namespace
