' Runs one shutdown step, logging any exception as a warning tagged "Shutdown" instead of
' rethrowing, so a failing step never stops the caller's later steps.
Namespace AppLogging
Public Module SafeShutdown

    Public Sub RunStep(source As String, stepName As String, action As Action)
        ' A missing action is skipped without logging.
        If action Is Nothing Then Exit Sub
        Try
            action()
        Catch ex As Exception
            Try
                AppLogger.Inst.Log(AppLogLevel.Warning, source,
                    "Shutdown step '" & stepName & "' failed: " & ex.Message,
                    {"Shutdown"}, ex.ToString(), False)
            Catch
                ' Swallow. Next step must run.
            End Try
        End Try
    End Sub

End Module
End Namespace
