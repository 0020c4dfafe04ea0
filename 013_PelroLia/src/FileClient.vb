Imports System.Threading
Imports CodeEx.Splitters
Imports CR.Bytes
Imports PelroLia.Bytes
Imports PelroLia.Debugging
Imports PelroLia.Protocol
Imports PelroLia.Protocol.ProtocolBuilder
Imports DebugSettings
Imports CodeEx
Imports System.IO
Imports CR.ThreadClasses
Imports CR.Sync
Imports TCommPreinit
Imports TComm
Imports TComSettings.SycroSocket
Imports PelroLia.ParentApps
Imports TComm.SycroSocket

''' <summary>
''' Client subclass that turns incoming protocol messages into AppEvent objects for its
''' ClientParent, replies to the server, and receives encrypted file blocks that it writes to disk
''' through FileReceiver.
''' </summary>
Public Class FileClient
	Inherits Client
    ''' <summary>
    ''' Set to False, then read after Events.CreateEventandWait returns; True there means the wait
    ''' ended because the named event was signalled.
    ''' </summary>
    Friend EventCreated As Boolean
    ''' <summary>
    ''' Constructing a Task does not start it, so CreateEventwait runs on this task only once
    ''' something calls Start.
    ''' </summary>
    Friend tskCreateEvntWait As New Task(AddressOf CreateEventwait)
    Friend wassutdownbyevent As Boolean
    Dim _FileReceiver As New FileReceiver(Me)
    Const SHOULD_SPLIT As Boolean = False
    ''' <summary>
    ''' ETX is the ASCII end-of-text control byte, used as the splitter's end marker.
    ''' </summary>
    Const ETX As Byte = 3
    Dim _splitter As New EndCharSplitter(ETX, 2)
	Dim _AppEventHandler As New ApplicationEventHandler(Me)
    Dim _dPI1 As DirectoryPathInfo
    Protected _parent As ClientParent
    Dim _UpgraderSettingsPath As String
    Dim _ProcessStarter As New ProcessStarter
    Dim _ShutdownNotified As Boolean
    Public ShutDowntype As EventTypes = EventTypes.Not_Set
    ''' <summary>
    ''' Blocks inside Events.CreateEventandWait on an event named after the host application. If the
    ''' wait reports the event was signalled, the client records that it was shut down by event and
    ''' passes an EventSignaled event with RunNow True to the handler, so the parent reacts at once
    ''' rather than after the socket closes.
    ''' </summary>
    Public Sub CreateEventwait()
        EventCreated = False
        Events.CreateEventandWait(_parent.Parent.ApplicationName, EventCreated)
        If EventCreated Then
            Me.wassutdownbyevent = True
            ApEventHdler.Checkevent(New AppEvent(EventTypes.EventSignaled, Nothing, True, Me))
        End If
        UpgradeDebugger.This.DebugWrite("finished CreateEventwait")
    End Sub
    ''' <summary>
    ''' Validates the buffer, parses it into protocoldata and dispatches on the message type. The
    ''' returned bytes are the reply to send, and Nothing means no reply. Exitloop clears TryReceive
    ''' on the buffer to end the receive exchange. Bad protocol data raises InvalidDataException
    ''' rather than returning Nothing.
    ''' </summary>
    Public Overrides Function HandleReceive(sb As SockBuff) As ByteAppender
        If Not ProtocolBuilder.IsValidProtocol(sb) Then
            Throw New InvalidDataException("invalid data in buffer")
        End If
        Dim pd As New protocoldata(sb.ba)

        UpgradeDebugger.This.DebugWrite("received pd " & pd.ToString)
        ' Cleared for every message, so the flag only describes the reply to the current
        ' Files_are_Ready message.
        ShutdownNotified = False
        Select Case pd.MsgType
            Case MSGTypes.Files_are_Ready

                ' Resets the progress anchor so the byte total for the coming batch starts again
                ' from its first Sending_File message.
                _FileReceiver.ClearFirstFile()
                ' This constructor maps Files_are_Ready to Client_FilesReady. ShutdownComing is
                ' read only after the handler and the parent have seen the event.
                Dim ev As New AppEvent(pd, True, Me)
                _AppEventHandler.Checkevent(ev)
                If Not ev.ShutdownComing Then
                    Dim preply As ByteAppender = ProtocolBuilder.BuildClientReadyReply(DPI.GetFileRequestArgs(pd.Application))
                    LogPDR("return", preply)
                    Return preply
                Else
                    ' A shutdown is coming, so the server gets a shutdown-restart reply instead of
                    ' a file request, and the receive loop is ended.
                    Dim preply As ByteAppender = ProtocolBuilder.BuildShutDownRestart(pd.Application)
                    Me.ShutdownNotified = True
                    Exitloop(sb, pd.MsgType)
                    LogPDR("return", preply)
                    Return preply

                End If

            Case MSGTypes.Upgrader_Files_Are_Ready
                _FileReceiver.ClearFirstFile()
                Dim ev As New AppEvent(EventTypes.UpgraderFilesareReady, pd, True, Me)
                _AppEventHandler.Checkevent(ev)
                ' An upgrader application cannot take upgrader files itself, so it answers
                ' Wrong_Client_Type and stops receiving. Other applications request the upgrader
                ' files.
                If Not _parent.Parent.IsUpgraderApp Then
                    Dim preply As ByteAppender = ProtocolBuilder.Upgrader.BuildClientReadyReply(DPI.GetUpgraderRequestArgs())
                    LogPDR("return", preply)
                    Return preply
                Else
                    Exitloop(sb, pd.MsgType)
                    Dim preply As ByteAppender = ProtocolBuilder.BuildBasicReply(MSGTypes.Wrong_Client_Type)
                    LogPDR("return", preply)
                    Return preply
                End If
            ' The three not-ready or no-files cases raise a deferred event (RunNow False), stop
            ' receiving, and fall through to return Nothing.
            Case MSGTypes.Files_Not_Ready
                _FileReceiver.ClearFirstFile()
                Dim ev As New AppEvent(EventTypes.Client_FilesNotReady, pd, False, Me)
                _AppEventHandler.Checkevent(ev)
                Exitloop(sb, pd.MsgType)

            Case MSGTypes.No_Files_Available
                Dim ev As New AppEvent(pd, False, Me)
                _AppEventHandler.Checkevent(ev)
                Exitloop(sb, pd.MsgType)
            Case MSGTypes.Upgrade_Files_Not_Ready
                Dim ev As New AppEvent(pd, False, Me)
                _AppEventHandler.Checkevent(ev)
                Exitloop(sb, pd.MsgType)

            ' Both file kinds go through the receiver, which may pull further blocks from the
            ' socket before it builds the reply.
            Case MSGTypes.Sending_File, MSGTypes.Sending_Upgrader_File
                Dim preply As ByteAppender = _FileReceiver.ReceiveFile(sb, pd)

                Return preply
            ' Unlisted message types get no reply and leave TryReceive unchanged.
            Case Else


        End Select
        Return Nothing

    End Function

    Private Sub Exitloop(sb As SockBuff, msg As MSGTypes)

        UpgradeDebugger.This.DebugWrite("exit loop " & msg.ToString)
        sb.TryReceive = False

    End Sub
	Friend ReadOnly Property ApEventHdler As ApplicationEventHandler
		Get
			Return _AppEventHandler
		End Get
	End Property

    Private Property ShutdownNotified As Boolean
        Get
            Return _ShutdownNotified
        End Get
        Set(value As Boolean)
            _ShutdownNotified = value
        End Set
    End Property

    Public ReadOnly Property ProcessStarter As ProcessStarter
        Get
            Return _ProcessStarter
        End Get
    End Property

    Public Sub StartProcess(showdialog As Boolean, isstoppingService As Boolean)
        If _parent IsNot Nothing AndAlso _parent.Parent IsNot Nothing Then
            Dim st = DPI.GetInstallerArguments(_parent.Parent.ApplicationName, showdialog, isstoppingService)
            _ProcessStarter.StartInstaller(st)
        End If
    End Sub

    ''' <summary>
    ''' Reads the backing field rather than the DPI property, so it does not trigger loading of the
    ''' path settings.
    ''' </summary>
    Public Function GetApplicationToShutDown(ApplicationName As String, isupgraderFiles As Boolean) As String
        Return CStr(_dPI1.GetApplicationToShutDown(ApplicationName, isupgraderFiles))
    End Function

    ''' <summary>
    ''' DPI loads itself on first read. The empty results here only cover a load that yields
    ''' Nothing.
    ''' </summary>
    Public Function GetServiceName(appname As String) As String
        If DPI IsNot Nothing Then
            Return DPI.GetServiceName(appname)
        Else
            Return ""
        End If
    End Function

    Public Function GetUpgraderServicename() As String
        If DPI IsNot Nothing Then
            Return DPI.GetUpgraderServicename()
        Else
            Return ""
        End If
    End Function

    Public Function GetAllAplicationNames() As List(Of String)
        If DPI IsNot Nothing Then
            Return DPI.GetAllAplicationNames()
        Else
            Return New List(Of String)
        End If
    End Function

    ''' <summary>
    ''' Some members mirror server message types through AppEvent.GetAevent. The rest are raised
    ''' locally: on socket failure, on a signalled event, on external close and on upload
    ''' completion.
    ''' </summary>
    Public Enum EventTypes
        Not_Set
        FileUpload_Complete
        UpgraderUpload_Complete
        Socket_Fail
        EventSignaled
        Client_FilesReady
        Client_FilesNotReady
        External_Close
        UpgraderFilesareReady
        No_Files_Available
        Upgrade_Files_Not_Ready
    End Enum
	''' <summary>
	''' Carries one event to the parent together with the protocol data that caused it. It also
	''' holds the actions a reaction can run: stop or start the service, kill or test the
	''' application, and revert files.
	''' </summary>
	Public Class AppEvent
		Public AEvent As EventTypes
        Public Pd As protocoldata
        ''' <summary>
        ''' RunNow True lets Checkevent react immediately. False, or a coming shutdown, parks the
        ''' event until the socket closes normally.
        ''' </summary>
        Public RunNow As Boolean, _Parent As FileClient
        Public EventWaithandleset As Boolean
        Public ShutdownComing As Boolean
        Sub New(aEvent As EventTypes, pd As protocoldata, runNow As Boolean, fileClient As FileClient)
            Me.AEvent = aEvent
            Me.pd = pd
            Me.RunNow = runNow
            Me._Parent = fileClient
        End Sub
        ''' <summary>
        ''' Any message type without its own event, such as Sending_File, maps to Not_Set.
        ''' </summary>
        Private Function GetAevent(pd As protocoldata) As EventTypes
            Select Case pd.MsgType

                Case MSGTypes.Files_are_Ready
                    Return EventTypes.Client_FilesReady
                Case MSGTypes.Files_Not_Ready
                    Return EventTypes.Client_FilesNotReady
                Case MSGTypes.Upgrader_Files_Are_Ready
                    Return EventTypes.UpgraderFilesareReady

                Case MSGTypes.Upgrade_Files_Not_Ready
                    Return EventTypes.Upgrade_Files_Not_Ready
                Case MSGTypes.No_Files_Available
                    Return EventTypes.No_Files_Available
                Case Else
                    Return EventTypes.Not_Set

            End Select
        End Function
        Sub New(pd As protocoldata, runNow As Boolean, fileClient As FileClient)
            Me.AEvent = GetAevent(pd)
            Me.pd = pd
            Me.RunNow = runNow
            Me._Parent = fileClient

        End Sub

        ''' <summary>
        ''' Needs Pd. Events built with Nothing protocol data (Socket_Fail, EventSignaled,
        ''' External_Close) cannot use this or any member that reads Pd.
        ''' </summary>
        Friend Function GetServiceName() As String
            Dim p = _Parent
            If pd.IsUpgraderFiles Then
                Return p.GetUpgraderServicename
            Else
                Return p.GetServiceName(pd.Application)
            End If

        End Function

        ''' <summary>
        ''' An empty service name means no service is configured, and nothing happens. Otherwise the
        ''' stop request is followed by a 15-second pause before control returns.
        ''' </summary>
        Sub Stopservice()
            Dim servicename = Me.GetServiceName

            If servicename <> "" Then

                _Parent._parent.TryStopservice(servicename)

                Thread.Sleep(15000)
            End If
        End Sub

        ''' <summary>
        ''' Teardown order: close the socket first, then wait for the copy queue (a no-op while
        ''' USESYNCQUE is False), then stop the parent's send thread.
        ''' </summary>
        Sub ExternalClose()
            Dim p = _Parent
            p.CloseSocket()
            p._FileReceiver.WaitforCopyingthreadFinishandClose()
            p._parent.StopClientsendThread()

        End Sub
        ''' <summary>
        ''' Tries to start the service; only if the start reports success are the application's
        ''' files reverted through DPI.RevertToPrevious, with any error message logged.
        ''' </summary>
        Sub StartService()
            Dim servicename = Me.GetServiceName
            If servicename <> "" Then
                Dim started As Boolean

                _Parent._parent.Trystartupservice(servicename, started)
                If started Then

                    Dim errmessage As String = ""
                    _Parent.DPI.RevertToPrevious(pd.IsUpgraderFiles, pd.Application, errmessage)
                    If errmessage <> "" Then
                        UpgradeDebugger.This.DebugWrite(errmessage)
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Sets the grandparent flag before teardown so the shutdown is known to come from the
        ''' client side. It then runs the same teardown as ExternalClose, optionally shows the
        ''' installer, and finally asks the host to shut down and finish.
        ''' </summary>
        Sub FullShutddownWithProgressBarStart(bstartUpgradeProcess As Boolean)

            Dim r = _Parent
            r._parent.GrandParentwasshutsownfromBelow = True
            r.CloseSocket()
            r._FileReceiver.WaitforCopyingthreadFinishandClose()
            r._parent.StopClientsendThread()


            If bstartUpgradeProcess Then
                Me.UpgradeprogressBarStart()
            End If

            r._parent.Parent.Shutdown(True)
            r._parent.Parent.AfterFinalShutdown()

        End Sub
        ''' <summary>
        ''' Only EventSignaled and Client_FilesReady show the installer, after a 2-second pause.
        ''' Other event kinds do nothing here.
        ''' </summary>
        Sub UpgradeprogressBarStart()

            Select Case AEvent
                Case EventTypes.EventSignaled, EventTypes.Client_FilesReady
                    Thread.Sleep(2000)
                    _Parent._parent.ShowInstaller()
            End Select

        End Sub
        Sub SetWaitHandle()

            ' Keeps the result so callers can tell whether the wait handle for this application
            ' was set.
            EventWaithandleset = Events.SetEventWaitHandle(pd.Application)

        End Sub

        ''' <summary>
        ''' Without an argument, the process name comes from DPI for this event's application. Every
        ''' process with that name is killed and counted. For example, two running instances return
        ''' 2. An empty name, or no matching process, returns 0.
        ''' </summary>
        Function KillApplication(Optional app As String = "") As Integer
            If app = "" Then app = _Parent.GetApplicationToShutDown(pd.Application, pd.IsUpgraderFiles)
            Dim n As Integer
            If app <> "" Then


                Dim pp = Process.GetProcessesByName(app)
                For i = 0 To pp.Length - 1
                    pp(i).Kill()
                    n += 1
                Next
                UpgradeDebugger.This.DebugWrite("kill " & app & " count " & n)
            Else
                UpgradeDebugger.This.DebugWrite("no app for shutdown")
            End If
            Return n
        End Function
        ''' <summary>
        ''' Starts the application's executable hidden, waits one second, then kills it. If the
        ''' start throws, or no process with that name is left to kill (it exited within the
        ''' second), the files are reverted. A missing file info skips both the test and the revert.
        ''' </summary>
        Sub TestAppStart()
            Dim bstartprev As Boolean, strdebug As String = ""
            Dim fi = _Parent.DPI.GetFileInfoApplicationToShutDown(pd.Application, pd.IsUpgraderFiles, strdebug)
            If fi IsNot Nothing Then
                Dim p As New Process
                Try

                    p.StartInfo.UseShellExecute = False
                    p.StartInfo.FileName = fi.FullName
                    p.StartInfo.CreateNoWindow = True
                    p.StartInfo.Arguments = ""
                    p.Start()
                    UpgradeDebugger.This.DebugWrite("started app ok " & fi.FullName)

                    Thread.Sleep(1000)
                    If Me.KillApplication(fi.NameNoExtension) > 0 Then
                        UpgradeDebugger.This.DebugWrite("killed app ok " & fi.FullName)
                    Else
                        bstartprev = True
                    End If
                Catch ex As Exception
                    bstartprev = True
                    UpgradeDebugger.This.WriteEX("", ex)
                    Me.RevertToPrevious()
                    ' Returning here keeps the revert below from running a second time after the
                    ' one in the handler.
                    Return
                End Try
            Else
                If strdebug <> "" Then
                    UpgradeDebugger.This.DebugWrite("TestAppStart " & strdebug & " " & pd.Application)
                End If
            End If
            If bstartprev Then
                Me.RevertToPrevious()
            End If
        End Sub
        Sub RevertToPrevious()
            Dim errmessage As String = ""
            _Parent.DPI.RevertToPrevious(pd.IsUpgraderFiles, pd.Application, errmessage)
            If errmessage <> "" Then
                UpgradeDebugger.This.DebugWrite("RevertToPrevious " & errmessage)
            End If

        End Sub
    End Class
	''' <summary>
	''' Assembles one file from encrypted socket chunks, checks it against the byte check in the
	''' protocol data, and writes it to disk after copying any existing file into a LastVersion
	''' directory.
	''' </summary>
	Public Class FileReceiver
        Private _CopyingSyncQue As New CopySyncQue(Me)
        Private _parent As FileClient
        ''' <summary>
        ''' Protocol data of the first file in the current batch. It accumulates the running byte
        ''' total for progress across all files until ClearFirstFile resets it.
        ''' </summary>
        Private _firstFilepd As protocoldata
        Public ReadOnly Property CopyingSyncQue As CopySyncQue
            Get
                Return _CopyingSyncQue
            End Get
        End Property

        Sub New(parent As FileClient)
            Me._parent = parent
        End Sub

        Friend Sub ClearFirstFile()
            _firstFilepd = Nothing
        End Sub
        Friend Function WaitforCopyingthreadFinishandClose()
            If USESYNCQUE Then _CopyingSyncQue.WaitforthreadFinishandClose()
        End Function

        ''' <summary>
        ''' HandleBa returns how many bytes finish the current 256-byte encrypted block, and that
        ''' many are then requested from the socket. For example, a 600-byte file arriving in
        ''' 256-byte reads stops after three reads (768 ≥ 600). Padding past 600 is trimmed in
        ''' AppendEnc.
        ''' </summary>
        Public Function ReceiveFile(sb As SockBuff, pd As protocoldata) As ByteAppender
            ' Must be set before HandleBa, because progress notifications add to this object's
            ' total.
            If _firstFilepd Is Nothing Then _firstFilepd = pd


            Dim s = sb
            Dim eba = pd.ExtraData(Of EncryptedBa)
            Dim fileba As New FileBytes(pd, _parent, Me)
			Dim bytestoWait As Integer
			Do

				bytestoWait = fileba.HandleBa(eba)
				If fileba.TotalBytesReceived >= pd.FilesizeLong Then Exit Do
				s = _parent.Receive(Of EncryptedBa)(bytestoWait)
				eba = s.GetBa(Of EncryptedBa)
			Loop



			' s is the last buffer received, so clearing TryReceive for the last file applies to
			' the latest socket read.
			Return GetReplyCheckFileUpateTryReceive(s, fileba, pd)
		End Function
		''' <summary>
		''' Returns Nothing for an empty file. Otherwise the received bytes are checked first, then
		''' the file is written and checked again. A write that threw returns -1, and any mismatch
		''' replies FileUploadFail.
		''' </summary>
		Public Function GetReplyCheckFileUpateTryReceive(sb As SockBuff, fb As FileBytes, pd As protocoldata) As ByteAppender


			If fb.Length > 0 Then


                Dim Bcc = fb.GetByteCheck
                If pd.ByteCheckOk(Bcc) Then
                    UpgradeDebugger.This.DebugWrite("Bcc In pd " & pd.ByteCheck & " = " & Bcc)

                    Bcc = CopyFileMoveold(fb, pd)
                    ' The last file ends the receive loop and raises FileUpload_Complete with
                    ' RunNow False, so the parent reacts only after the socket closes normally.
                    ' This happens before the written file's check is compared.
                    If pd.IsLastfile Then
                        sb.TryReceive = False
                        _parent._AppEventHandler.Checkevent(New AppEvent(EventTypes.FileUpload_Complete, pd, False, _parent))
                    End If
                    If pd.ByteCheckOk(Bcc) Then
                        UpgradeDebugger.This.DebugWrite("File Check Bcc In pd " & pd.ByteCheck & " = " & Bcc)
                        Dim pb = ProtocolBuilder.BuildFileReceivedOK(pd.FileName, pd.Application)
                        Me.logreply(pb)
                        Return pb
                    ElseIf Bcc = -1 Then

                        UpgradeDebugger.This.DebugWrite("File Check Bcc In pd exception " & pd.ByteCheck & " <> " & Bcc)
                        Dim pb = ProtocolBuilder.BuildFileUploadFail(pd.FileName, pd.Application)
                        Me.logreply(pb)
                        Return pb
                    Else

                        UpgradeDebugger.This.DebugWrite("File Check Bcc In pd " & pd.ByteCheck & " <> " & Bcc)
                        Dim pb = ProtocolBuilder.BuildFileUploadFail(pd.FileName, pd.Application)
                        Me.logreply(pb)
                        Return pb
                    End If
                Else

                    UpgradeDebugger.This.DebugWrite("Bcc In pd " & pd.ByteCheck & " <> " & Bcc)
                    Dim pb = ProtocolBuilder.BuildFileUploadFail(pd.FileName, pd.Application)
                    Me.logreply(pb)
                    Return pb
                End If
			End If
			Return Nothing
		End Function



        Private Sub logreply(ba As ByteAppender)
            Dim pd As New protocoldata(ba)
            UpgradeDebugger.This.DebugWrite("reply " & pd.ToString)
        End Sub

		''' <summary>
		''' Adds to the batch total kept on the first file's data, so the reported progress spans
		''' every file in the upload, not only the current one.
		''' </summary>
		Private Sub NotifyBytesReceived(pd As protocoldata, BytesReadorwritten As Integer)
			_firstFilepd.IncTotalReceived(BytesReadorwritten)
			_parent.OnFileDataReceived(pd.FileName, _firstFilepd.CurrentTotal, _firstFilepd.TotalUploadSize)
		End Sub
		''' <summary>
		''' While False, files are written inline by GetReplyCheckFileUpateTryReceive and the
		''' CopySyncQue thread has nothing to wait for.
		''' </summary>
		Public Const USESYNCQUE As Boolean = False
        Public Const LASTVERSION As String = "LastVersion"
        ''' <summary>
        ''' Returns the byte check of the written file, or -1 if writing threw. It returns 0 for a
        ''' rejected name or a failed backup copy, and that value goes through the same mismatch
        ''' comparison. FileMode.Create truncates any existing file, so the backup copy must come
        ''' first.
        ''' </summary>
        Protected Overridable Function CopyFileMoveold(fileba As ByteAppender, pd As protocoldata) As Integer
            If Not IsRelativeFileName(pd.FileName) Then
                UpgradeDebugger.This.DebugWrite("CopyFileMoveold invalid file name " & pd.FileName)
                Return 0
            End If
            Dim fullfilepath = _parent.DPI.GetPath(pd.IsUpgraderFiles, pd.FileName, pd.Application)
            Dim fi As New FileInfo(fullfilepath)

            Try

                If fi.Exists Then
                    UpgradeDebugger.This.DebugWrite("Copying " & fi.Name & " new length " & fileba.Length & " was  " & fi.Length)
                    Dim appenddir = fi.GetAppendedirectory(LASTVERSION)
                    Directory.CreateDirectory(appenddir.FullName)
                    Try
                        fi.CopyToDirOverwrite(appenddir)
                    Catch ex As Exception
                        UpgradeDebugger.This.WriteEX("CopyFileMoveold", ex)
                        Return 0
                    End Try
                End If
                Using bw As New BinaryWriter(File.Open(fullfilepath, FileMode.Create))
                    bw.Write(fileba.Buff)

                End Using
                Return ProtocolBuilder.GetCheckBytes(fi)
            Catch ex As Exception
                UpgradeDebugger.This.WriteEX("CopyFileMoveold", ex)
            End Try

            Return -1
        End Function

        ''' <summary>
        ''' Null or empty passes. Rooted paths fail, as does any segment made only of dots and
        ''' spaces other than a single ".". For example, "sub\..\x.dll" fails on "..", while
        ''' "sub/./x.dll" and "a//b" pass.
        ''' </summary>
        Private Shared Function IsRelativeFileName(name As String) As Boolean
            If String.IsNullOrEmpty(name) Then Return True
            If Path.IsPathRooted(name) Then Return False
            For Each part In name.Split("\"c, "/"c)
                If part.Length > 0 AndAlso part <> "." AndAlso part.Trim("."c, " "c).Length = 0 Then Return False
            Next
            Return True
        End Function



        ''' <summary>
        ''' Background thread that takes at most one queued file per WorkerFunction call and writes
        ''' it through CopyFileMoveold, sleeping 20 ms between calls.
        ''' </summary>
        Public Class CopySyncQue : Inherits SafeNewThread
            Private _parent As FileReceiver
            Friend Que As New SyncQueue(Of Filedata)
            Public Sub New(parent As FileReceiver)
                Me._parent = parent
            End Sub

            Friend Sub AddToQue(fileba As ByteAppender, pd As protocoldata)
                Dim fd As New Filedata(fileba, pd)
                Que.AddToque(fd)
                ' Logs only when the queue size has moved by more than 100 since it was last
                ' logged, so a steadily growing queue is reported in steps.
                If Math.Abs(_lastcount - Que.Count) > 100 Then
                    UpgradeDebugger.This.DebugWrite("que count " & Que.Count)
                    _lastcount = Que.Count
                End If
            End Sub

            Protected Overrides ReadOnly Property Name As String

                Get
                    Return "CopyingSyncQue"
                End Get
            End Property

            Friend Sub Handlebuff(buffsock As Filedata)

                Dim fd = buffsock
                UpgradeDebugger.This.DebugWrite("copying  " & fd.pd.FileName & " " & fd.fileba.Length & " Bytes")
                _parent.CopyFileMoveold(fd.fileba, fd.pd)
                fd = Nothing
            End Sub
            Private _lastcount As Long
            Protected Overrides Sub WorkerFunction()
                If Que.Count > 0 Then
                    Dim fd As Filedata = Que.RemoveFirst
                    If fd IsNot Nothing Then
                        Handlebuff(fd)
                    Else
                        UpgradeDebugger.This.DebugWrite("nothing added to queue")

                    End If
                End If
            End Sub

            Protected Overrides Sub Wait()
                Thread.Sleep(20)
            End Sub
            Protected Overrides Sub OnStop()
                UpgradeDebugger.This.DebugWrite("que  thread finished ")
                MyBase.OnStop()
            End Sub
            ''' <summary>
            ''' Polls once a second until the queue is empty, so pending writes finish before the
            ''' thread is stopped.
            ''' </summary>
            Public Sub WaitforthreadFinishandClose()
                Do
                    UpgradeDebugger.This.DebugWrite("waiting for que count 0")
                    Thread.Sleep(1000)
                    If Que.Count = 0 Then
                        Exit Do
                    Else
                        UpgradeDebugger.This.DebugWrite(" que count =" & Que.Count)
                    End If
                Loop
                UpgradeDebugger.This.DebugWrite("que count 0")
                Me.StopMe()
            End Sub
        End Class

        Public Class Filedata
            Public fileba As ByteAppender, pd As protocoldata
            Sub New(fileba As ByteAppender, pd As protocoldata)
                Me.fileba = fileba
                Me.pd = pd
            End Sub
        End Class
		''' <summary>
		''' Collects the decrypted file content. Incoming chunks of any size are regrouped into
		''' 256-byte encrypted blocks, which are decrypted one whole block at a time; the base type
		''' supplies Append and GetByteCheck.
		''' </summary>
		Public Class FileBytes : Inherits BaWITHBCC
			Private _lastBa As New EncryptedBa
            Private _TotBytesrec As Long

            Private _pd As protocoldata
            Private _fc As FileClient
            Private _parent As FileReceiver
            ''' <summary>
            ''' Built with no client or receiver, so it sends no progress notifications.
            ''' </summary>
            Sub New(filesize As Integer)
				_pd = New protocoldata(filesize)
			End Sub
            Public Sub New(pd As protocoldata, fc As FileClient, parent As FileReceiver)
                _pd = pd
                _fc = fc
                _parent = parent
            End Sub
            ''' <summary>
            ''' Nothing returns 256, a request for a full block. The received count goes into the
            ''' total before decryption, so the total counts padded encrypted bytes. A 256-byte
            ''' chunk with nothing pending is decrypted directly. Otherwise bytes fill the pending
            ''' block and each full block is flushed. For example, 300 bytes flush one block, keep
            ''' 44 and return 212.
            ''' </summary>
            Public Function HandleBa(encba As EncryptedBa, Optional bytesreceived As Integer = -1) As Integer
                If encba Is Nothing Then
                    Return 256
                End If
                If bytesreceived = -1 Then bytesreceived = encba.Length
                _TotBytesrec += bytesreceived
                If bytesreceived = 256 And _lastBa.Length = 0 Then
                    AppendEnc(encba)
                    Return 256
                End If
                While encba.Length > 0
                    Dim nb2copy = Math.Min(encba.Length, 256 - _lastBa.Length)

                    If nb2copy > 0 Then
                        Dim b As EncryptedBa = encba.RemoveStart1(Of EncryptedBa)(nb2copy)
                        _lastBa.Append(b)
                        If _lastBa.Length = 256 Then
                            AppendEnc(_lastBa)
                            _lastBa = New EncryptedBa
                        End If
                    Else
                        Exit While
                    End If
				End While
				Return 256 - _lastBa.Length
			End Function

            ''' <summary>
            ''' Decrypts the block, then trims padding by the amount the received total exceeds the
            ''' file size. For example, with 768 bytes received for a 600-byte file, exbytes is 168
            ''' and the last block keeps 88 bytes, making 600. If the excess covers the whole block,
            ''' nothing is appended.
            ''' </summary>
            Private Sub AppendEnc(encba As EncryptedBa)
                encba.Decrypt()
                Dim exbytes As Long = _TotBytesrec - _pd.FilesizeLong
                If exbytes > 0 Then
                    Dim nout As Long = Math.Max(0, encba.Length - exbytes)
                    encba.Cut(CInt(nout))
                End If
                If encba.Length > 0 Then
                    Me.Append(encba)
                    If _parent IsNot Nothing Then
                        _parent.NotifyBytesReceived(_pd, encba.Length)
                    End If
                End If
            End Sub
            Public ReadOnly Property TotalBytesReceived As Long
                Get
                    Return _TotBytesrec
                End Get
            End Property
        End Class
    End Class
    ''' <summary>
    ''' Gates every event through the parent's ShouldReact. An accepted event runs at once or is
    ''' held as the single pending event, which runs after a normal socket close.
    ''' </summary>
    Public Class ApplicationEventHandler

        Dim _parent As FileClient
		Dim _lastappevent As AppEvent
		Sub New(parent As FileClient)
			Me._parent = parent
		End Sub
		''' <summary>
		''' Builds an event with no protocol data and tears down directly, bypassing ShouldReact.
		''' </summary>
		Sub SetExternalShutdown()
            Dim aev As New AppEvent(EventTypes.External_Close, Nothing, True, _parent)
            aev.ExternalClose()
		End Sub
		''' <summary>
		''' An accepted event always clears the pending one, so only the latest deferred event
		''' survives. A rejected event leaves any pending event in place and returns False.
		''' </summary>
		Public Function Checkevent(appevent As AppEvent) As Boolean
			If _parent._parent.ShouldReact(appevent) Then
				_lastappevent = Nothing

				If appevent.RunNow And Not appevent.ShutdownComing Then
					_parent._parent.ReactToEvent(appevent)
				Else
					_lastappevent = appevent
				End If
				Return True
			Else
				Return False


			End If
		End Function
		''' <summary>
		''' Runs the pending event at most once and then drops it.
		''' </summary>
		Public Sub CheckShouldRunLastEvent()
			If _lastappevent IsNot Nothing Then
				_parent._parent.ReactToEvent(_lastappevent)
				_lastappevent = Nothing
			End If
        End Sub

    End Class
    ''' <summary>
    ''' What the client needs from the host application: its name, its kind, its service name,
    ''' progress reporting and the shutdown calls.
    ''' </summary>
    Public Interface IGrandParent
        Sub Shutdown(wasfromBelow As Boolean)
        ReadOnly Property IsUpgraderApp As Boolean
        ReadOnly Property ApplicationName As String
        ReadOnly Property ServiceName As String
        Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long)
        Sub AfterFinalShutdown()
    End Interface
    ''' <summary>
    ''' A program whose file client asks only while it runs (a Windows service).
    ''' </summary>
    Public Interface IParent
        Inherits IGrandParent
        ReadOnly Property IsRunningorStarting As Boolean
    End Interface
    Sub New()
        Me.AsyncReceive = False
    End Sub
    ''' <summary>
    ''' Returns Nothing when DPI has no request arguments for the application, and SendfileRequest
    ''' then sends nothing.
    ''' </summary>
    Private Function GetFileRequestBa(isupgrader As Boolean, applicationName As String) As ByteAppender
        Dim brdrArgs As BuilderArgs
        If Not isupgrader Then
            brdrArgs = DPI.GetFileRequestArgs(applicationName)
        Else
            brdrArgs = DPI.Upgrader.GetFileRequestArgs
        End If
        If brdrArgs Is Nothing Then Return Nothing
        Dim Pb As ByteAppender
        If Not isupgrader Then
            Pb = ProtocolBuilder.BuildAreFilesReadyRequest(brdrArgs)
        Else
            Pb = ProtocolBuilder.Upgrader.BuildAreFilesReadyRequest(brdrArgs)
        End If
        LogPDR("GetFileRequest  ", Pb)
        Return Pb

    End Function
    ''' <summary>
    ''' The server's answer comes back through HandleReceive, which decides the reply and whether
    ''' the exchange continues.
    ''' </summary>
    Public Sub SendfileRequest(isupgrader As Boolean, ApplicationName As String)


        Dim Pb = GetFileRequestBa(isupgrader, ApplicationName)
        If Not Pb Is Nothing Then
            SendReceive(Pb)
        End If

    End Sub

    ''' <summary>
    ''' Must run before any exchange: it stores the parent used by every event reaction, loads the
    ''' upload settings, takes the given path info or loads one, and then initialises the base
    ''' client with the settings.
    ''' </summary>
    Overloads Sub Init(parent As ClientParent, UpgraderSettingsPath As String, frm As IDelegateForm, Optional dpi As DirectoryPathInfo = Nothing)

        Me._parent = parent
        Me._UpgraderSettingsPath = UpgraderSettingsPath
        Dim setts = ClientUploadsettings.Deserialise
        If dpi Is Nothing Then
            Me.DPI = DirectoryPathInfo.Deserialise()
        Else
            Me.DPI = dpi
        End If
        MyBase.Init(setts)

    End Sub
    Public ReadOnly Property ClientUploadSettings As ClientUploadsettings
        Get
            Return _settings
        End Get
    End Property

    ''' <summary>
    ''' Overridable hook; by default it forwards progress to the host application.
    ''' </summary>
    Public Overridable Sub OnFileDataReceived(filename As String, currentTotal As Long, totuploadsize As Long)
        _parent.Parent.AfterFileDataReceived(filename, currentTotal, totuploadsize)
    End Sub


    Private Sub LogPDR(preamble As String, ba As ByteAppender)
        Dim pd As New protocoldata(ba)
        UpgradeDebugger.This.DebugWrite(preamble & "   " & pd.ToString)
    End Sub
	''' <summary>
	''' A normal close is the point where a deferred event, such as FileUpload_Complete, finally
	''' reaches the parent.
	''' </summary>
	Protected Overrides Sub AfterSocketNormalClose()
		_AppEventHandler.CheckShouldRunLastEvent()
	End Sub

	''' <summary>
	''' Connection failures are reported with RunNow True, so an accepted failure is handled
	''' immediately.
	''' </summary>
	Protected Overrides Sub OnConnectfail(ex As Exception, Sock As SockBuff)
		_AppEventHandler.Checkevent(New AppEvent(EventTypes.Socket_Fail, Nothing, True, Me))
	End Sub

	Public Sub CloseSocket()

		Me.CloseandShutdown()
	End Sub

    ''' <summary>
    ''' Signals the wait handle named after the upgrader's display name.
    ''' </summary>
    Public Sub CloseDownUpgraderapp()
        Events.SetEventWaitHandle(DPI.Upgrader.DisplayName)
    End Sub

    Friend ReadOnly Property ClientSettings As ClientUploadsettings
        Get
            Return _settings
        End Get
    End Property

    ''' <summary>
    ''' Loaded from stored settings on first read when neither Init nor the setter supplied one.
    ''' </summary>
    Public Property DPI As DirectoryPathInfo

        Get
            If _dPI1 Is Nothing Then _dPI1 = DirectoryPathInfo.Deserialise()
            Return _dPI1
        End Get
        Set(value As DirectoryPathInfo)
            _dPI1 = value
        End Set
    End Property

End Class
