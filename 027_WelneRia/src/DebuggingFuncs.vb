''' <summary>
''' Module-level shortcuts that pass exception and debug messages to the shared
''' ReportServiceDebugger instance.
''' </summary>
Module DebuggingFuncs
    Public Sub WriteEX(ByVal preamble As String, ByVal ex As Exception)
        NMApp.Debugging.ReportServiceDebugger.This.WriteEX(preamble, ex)
    End Sub
    Public Sub DebugWrite(ByVal msg As String)
        NMApp.Debugging.ReportServiceDebugger.This.DebugWrite(msg)
    End Sub
End Module
