' Coordinates a shutdown signal between processes through a machine-wide named auto-reset event.
' One side calls CreateEventandWait, which creates the event and blocks until it is signalled.
' Another side calls SetEventWaitHandle or SetEventWaitHandleMsgbox to open the same name and set
' it. Both sides build the name with GetEventName, so they must pass the same application name.
Imports System.Threading
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports PelroLia.Debugging


Public Class Events


    Public Shared Function CreateEventandWait(ByVal applicationName As String, ByRef created As Boolean) As EventWaitHandle
        Dim evName = GetEventName(applicationName)
        UpgradeDebugger.This.DebugWrite("creating waithandle " & evName)
        ' The World SID gets Synchronize and Modify rights, so a process running under another
        ' account can open and set the event.
        Dim id As SecurityIdentifier = New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing)

        Dim Rule As EventWaitHandleAccessRule = New EventWaitHandleAccessRule(id,
                    EventWaitHandleRights.Synchronize _
                            Or EventWaitHandleRights.Modify, AccessControlType.Allow)

        Dim Sec As EventWaitHandleSecurity = New EventWaitHandleSecurity()
        Sec.AddAccessRule(Rule)
        Try
            ' created reports whether this call made the event. If another process already holds
            ' the name, this caller does not wait.
            Dim ev As EventWaitHandle = New EventWaitHandle(False, EventResetMode.AutoReset, evName, created, Sec)
            If created Then
                UpgradeDebugger.This.DebugWrite("created " & evName & " and waiting")
                ' Blocks this thread until another process sets the event.
                ev.WaitOne()
                ev.Close()
                Return ev
            Else
                UpgradeDebugger.This.DebugWrite("not created " & evName)
                ev.Close()
                Return Nothing
            End If
        Catch ex As Exception
            ' Failures, such as lacking rights to create in the Global namespace, are logged and
            ' give Nothing.
            UpgradeDebugger.This.WriteEX(evName, ex)
        End Try
        Return Nothing
    End Function

    Public Shared Function SetEventWaitHandleMsgbox(ByVal applicationName As String) As Boolean
        Try
            Dim evName = GetEventName(applicationName)
            MsgBox("attempting to open waithandle " & evName)
            ' OpenExisting throws when no process has created the event, so the Catch returns
            ' False.
            Dim ev As EventWaitHandle = EventWaitHandle.OpenExisting(evName)
            If ev IsNot Nothing Then
                ev.Set()
                ev.Close()
                MsgBox("ev was set")
                Return True
            End If

        Catch ex As Exception
            MsgBox("setEventWaitHandle " & ex.Message)
        End Try
        Return False
    End Function


    Public Shared Function SetEventWaitHandle(ByVal applicationName As String) As Boolean
        Try
            Dim evName = GetEventName(applicationName)
            UpgradeDebugger.This.DebugWrite("attempting to open waithandle " & evName)
            Dim ev As EventWaitHandle = EventWaitHandle.OpenExisting(evName)
            If ev IsNot Nothing Then
                UpgradeDebugger.This.DebugWrite("ev was not nothing")
                ev.Set()
                ev.Close()
                UpgradeDebugger.This.DebugWrite("ev was set")
                Thread.Sleep(3000)
                Return True
            End If
        Catch ex As Exception
            UpgradeDebugger.This.WriteEX("SetEventWaitHandle", ex)
        End Try
        Return False
    End Function

    Private Shared Function GetEventName(applicationName As String) As String
        ' The Global\ prefix puts the name in the kernel namespace shared by all sessions, so
        ' "App" gives "Global\App Shutdown".
        Return "Global\" & applicationName & " Shutdown"
    End Function

End Class
