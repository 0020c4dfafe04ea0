''' <summary>
''' Logs each save failure reported through SQLLib.Serv.SaveFailure and, on the thread that first
''' called Install, shows a blocking message box. Install should run once on the UI thread, since it
''' records that thread's id and registers OnSaveFailed; later calls do nothing. Shared flags stop a
''' second box while one is open.
''' </summary>
Public Class SaveFailureNotifier
    Private Shared _uiThreadId As Integer
    Private Shared _installed As Boolean
    Private Shared _showing As Boolean
    Private Shared _lastReason As String = ""
    Private Shared _lastShown As DateTime = DateTime.MinValue

    Public Shared Sub Install()
        If _installed Then Return
        _installed = True
        _uiThreadId = Threading.Thread.CurrentThread.ManagedThreadId
        SQLLib.Serv.SaveFailure.SetNotifier(AddressOf OnSaveFailed)
    End Sub

    Private Shared Sub OnSaveFailed(target As String, reason As String)
        Try
            ' A failure while logging is swallowed so the message box can still be shown.
            NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Error_AND_Issue, "Database", "Save failed: " & target, New String() {"Database", "Config"}, reason, False)
        Catch
        End Try

        ' Failures raised on other threads are only logged.
        If Threading.Thread.CurrentThread.ManagedThreadId <> _uiThreadId Then Return
        If _showing Then Return
        ' Example: the same reason at 10:00:00 and 10:00:03 shows one box, while a repeat at
        ' 10:00:06 shows again.
        If reason = _lastReason AndAlso Now < _lastShown.AddSeconds(5) Then Return
        _showing = True
        _lastReason = reason
        _lastShown = Now
        Try
            MsgBox("The changes to " & target & " could NOT be saved." & vbCrLf & vbCrLf & _
                   reason & vbCrLf & vbCrLf & _
                   "Nothing has been stored. Check the connection to the database, then try again.", vbCritical, "Save Failed")
        Catch
        Finally
            _showing = False
        End Try
    End Sub

End Class
