Imports System.ServiceProcess
Imports CR.ThreadClasses
Imports PelroLia.Debugging

Namespace ParentApps

    ''' <summary>
    ''' Owns the upgrade file client of one program (its grandparent, FileClient.IGrandParent).
    ''' Init must run before ConnectandStart. ConnectandStart starts the client send thread, which
    ''' asks the upgrade server every SecondsBetweenUploads whether files are ready for the program
    ''' and its version; FileClient hands every answer back through ShouldReact and ReactToEvent.
    ''' No files, or no server, is logged and the program carries on.
    ''' </summary>
    Public MustInherit Class ClientParent

        ''' <summary>
        ''' The back office's parent; only the main app client shuts down for an upgrade.
        ''' </summary>
        Public Shared Function GetApplicationApp(isMainAppClient As Boolean) As ShellParent
            Return New ShellParent(isMainAppClient)
        End Function

        Private _Parent As FileClient.IGrandParent
        Private _FileClient As FileClient
        Private _sender As ClientSendThread

        Public Property GrandParentwasshutsownfromBelow As Boolean

        Public ReadOnly Property Parent As FileClient.IGrandParent
            Get
                Return _Parent
            End Get
        End Property

        Public ReadOnly Property FileClient As FileClient
            Get
                Return _FileClient
            End Get
        End Property

        ''' <summary>
        ''' dpi Nothing reads UpgraderDirectorySettings.xml from the upgrader settings folder.
        ''' </summary>
        Public Overridable Sub Init(parent As FileClient.IGrandParent, frm As DebugSettings.IDelegateForm, dpi As DirectoryPathInfo)
            _Parent = parent
            _FileClient = New FileClient
            _FileClient.Init(Me, DirectoryPathInfo.UpgraderSettingsPath, frm, dpi)
        End Sub

        Public Sub ConnectandStart()
            If _FileClient.tskCreateEvntWait.Status = TaskStatus.Created Then _FileClient.tskCreateEvntWait.Start()
            _sender = New ClientSendThread(Me)
            _sender.start()
        End Sub

        ''' <summary>
        ''' One pass of the send thread: asks for the program's files (the upgrader's own files when
        ''' this is the upgrader).
        ''' </summary>
        Public Sub SendFileRequest()
            _FileClient.SendfileRequest(Parent.IsUpgraderApp, Parent.ApplicationName)
        End Sub

        Public Sub StopClientsendThread()
            If _sender IsNot Nothing Then _sender.StopMe()
        End Sub

        ''' <summary>
        ''' Closes the socket and stops the send thread, as the program closes.
        ''' </summary>
        Public Sub ShutDownExternal()
            _FileClient.ApEventHdler.SetExternalShutdown()
        End Sub

        Public Sub ShowInstaller()
            _FileClient.StartProcess(True, Parent.ServiceName <> "")
        End Sub

        Public Overridable Function ShouldReact(appevent As FileClient.AppEvent) As Boolean
            Return appevent.AEvent <> FileClient.EventTypes.Not_Set
        End Function

        Public Overridable Sub ReactToEvent(appevent As FileClient.AppEvent)
            Select Case appevent.AEvent
                Case FileClient.EventTypes.Socket_Fail
                    UpgradeDebugger.This.DebugWrite("upgrade server not reached, carrying on")
                Case FileClient.EventTypes.FileUpload_Complete
                    appevent.TestAppStart()
                Case FileClient.EventTypes.EventSignaled
                    appevent.FullShutddownWithProgressBarStart(False)
                Case FileClient.EventTypes.UpgraderFilesareReady
                    appevent.SetWaitHandle()
                Case Else
                    UpgradeDebugger.This.DebugWrite(appevent.AEvent.ToString & " " & Parent.ApplicationName)
            End Select
        End Sub

        Public Sub TryStopservice(servicename As String)
            Try
                Using sc As New ServiceController(servicename)
                    If sc.Status <> ServiceControllerStatus.Stopped Then sc.Stop()
                End Using
            Catch ex As Exception
                UpgradeDebugger.This.WriteEX("TryStopservice " & servicename, ex)
            End Try
        End Sub

        Public Sub Trystartupservice(servicename As String, ByRef started As Boolean)
            started = False
            Try
                Using sc As New ServiceController(servicename)
                    If sc.Status <> ServiceControllerStatus.Running Then sc.Start()
                    started = True
                End Using
            Catch ex As Exception
                UpgradeDebugger.This.WriteEX("Trystartupservice " & servicename, ex)
            End Try
        End Sub

        ''' <summary>
        ''' Asks the upgrade server once a pass, then waits SecondsBetweenUploads.
        ''' </summary>
        Private Class ClientSendThread
            Inherits SafeNewThread
            Private ReadOnly _parent As ClientParent

            Public Sub New(parent As ClientParent)
                _parent = parent
            End Sub

            Protected Overrides ReadOnly Property Name As String
                Get
                    Return "ClientSendThread"
                End Get
            End Property

            Protected Overrides ReadOnly Property ReadTimeMS As Integer
                Get
                    Return CInt(Math.Min(_parent.FileClient.ClientUploadSettings.SecondsBetweenUploads * 1000, Integer.MaxValue))
                End Get
            End Property

            Protected Overrides Sub WorkerFunction()
                Try
                    _parent.SendFileRequest()
                Catch ex As Exception
                    UpgradeDebugger.This.WriteEX("SendFileRequest", ex)
                End Try
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' The back office (and the client). When files are ready the main app client tells the
    ''' server it is shutting down, then closes and starts the upgrader.
    ''' </summary>
    Public Class ShellParent
        Inherits ClientParent
        Private ReadOnly _isMainAppClient As Boolean

        Public Sub New(isMainAppClient As Boolean)
            _isMainAppClient = isMainAppClient
        End Sub

        Public Overrides Function ShouldReact(appevent As FileClient.AppEvent) As Boolean
            If appevent.AEvent = FileClient.EventTypes.Client_FilesReady Then
                appevent.ShutdownComing = _isMainAppClient
                Return _isMainAppClient
            End If
            Return MyBase.ShouldReact(appevent)
        End Function

        Public Overrides Sub ReactToEvent(appevent As FileClient.AppEvent)
            If appevent.AEvent = FileClient.EventTypes.Client_FilesReady Then
                appevent.FullShutddownWithProgressBarStart(True)
            Else
                MyBase.ReactToEvent(appevent)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The upgrader's progress program (Progressbar.EmptyProgress): it receives the upgrader's
    ''' own files.
    ''' </summary>
    Public Class ProgressbarApp
        Inherits ClientParent
    End Class

    Namespace ApplicationService
        ''' <summary>
        ''' A Windows service's file client: the service is stopped while its files are replaced
        ''' and started again after.
        ''' </summary>
        Public Class Client_in_ApplicationService
            Inherits ClientParent
            Private ReadOnly _service As FileClient.IParent

            Public Sub New(parent As FileClient.IParent)
                _service = parent
            End Sub

            Public Overrides Function ShouldReact(appevent As FileClient.AppEvent) As Boolean
                Return _service.IsRunningorStarting AndAlso MyBase.ShouldReact(appevent)
            End Function

            Public Overrides Sub ReactToEvent(appevent As FileClient.AppEvent)
                Select Case appevent.AEvent
                    Case FileClient.EventTypes.Client_FilesReady
                        appevent.Stopservice()
                    Case FileClient.EventTypes.FileUpload_Complete
                        appevent.StartService()
                    Case Else
                        MyBase.ReactToEvent(appevent)
                End Select
            End Sub
        End Class
    End Namespace
End Namespace
