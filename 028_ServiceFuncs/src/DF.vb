''' <summary>
''' Forwards debug text and exceptions to the current ADebug.DebugBase instance, cast to
''' DebugSettings.IDebugBase. When Current is Nothing, each call does nothing, and DebugTask writes
''' exactly as DebugWrite does.
''' </summary>
Public Class DF

    Public Shared Sub WriteEX(preamble As String, ex As Exception)
        CType(ADebug.DebugBase.Current, DebugSettings.IDebugBase)?.WriteEX(preamble, ex)
    End Sub

    Public Shared Sub DebugWrite(ByVal msg As String)
        CType(ADebug.DebugBase.Current, DebugSettings.IDebugBase)?.DebugWrite(msg)
    End Sub
    Public Shared Sub DebugTask(ByVal msg As String)
        CType(ADebug.DebugBase.Current, DebugSettings.IDebugBase)?.DebugWrite(msg)
    End Sub

End Class
