' Queues messages for printing and prints them one at a time on a background worker, at least a
' second apart, while it polls the printer's status every 30 seconds. AddtoQue puts items on a
' synchronized queue shared with WorkerThread. The worker peeks at the head, drops it if the queue
' has grown large and the item is stale, and otherwise prints it through the parent connection,
' dequeuing it only on success. StatusRequester runs a four-step status exchange in which each
' reply received in HandleMessage triggers the next request, and the last reply becomes a status
' text and an offline flag that halts printing. Start and StopMe control the worker through the
' shutdown flag and the _Are event, which is unsignaled while a worker runs.
Option Explicit On
Imports System.Threading
Imports DAL.OBJ
Imports DAL
Imports NMDAL2
Imports System.Collections
Imports NMApp.Formatting
Imports NMApp

Namespace Products

    Public Class Printque
        Private _parent As nmConSocket
        Private exportQue As Queue = New Queue
        ''' <summary>
        ''' Thread-safe wrapper over exportQue; AddtoQue, the worker loop and the stale check all go
        ''' through it, so callers on other threads can enqueue while the worker peeks and dequeues.
        ''' </summary>
        Private syncExportQue As Queue
        Private _delayms As Integer
        ''' <summary>
        ''' Start replaces this Thread object with a new one and starts it only when it is not alive.
        ''' </summary>
        Private _th As Thread = New Thread(AddressOf WorkerThread)
        ''' <summary>
        ''' True until Start runs; the worker loop continues while it is False, and StopMe or a
        ''' worker error sets it to end the loop.
        ''' </summary>
        Private _mshutdown As Boolean = True

        ''' <summary>
        ''' Signaled when no worker is running: it starts signaled, WorkerThread replaces it with an
        ''' unsignaled event on entry and sets it in Finally, and Start and Shutdown both test it.
        ''' </summary>
        Protected _Are As New ManualResetEvent(True)
        ''' <summary>
        ''' Last item printed successfully; CanPrint measures from its PrintDate to keep prints at
        ''' least one second apart.
        ''' </summary>
        Private _lastprinted As KObject
#Region "kobject"
        ''' <summary>
        ''' Queue entry pairing a message with the time it was queued; dateAdded drives the
        ''' stale-item check, and PrintDate is set only after a successful print.
        ''' </summary>
        Public Class KObject
            Private _cm As DAL.OBJ.CurrentMessage
            Private _dateAdded As DateTime
            Public Sub New(ByVal cm As DAL.OBJ.CurrentMessage, ByVal dateAdded As DateTime)
                _cm = cm
                _dateAdded = dateAdded
            End Sub
            Public Property cm() As DAL.OBJ.CurrentMessage
                Get
                    Return _cm
                End Get
                Set(ByVal value As DAL.OBJ.CurrentMessage)
                    _cm = value
                End Set
            End Property
            Public Property dateAdded() As Date
                Get
                    Return _dateAdded
                End Get
                Set(ByVal value As Date)
                    _dateAdded = value
                End Set
            End Property
            Friend PrintDate As Date = GPI.Dates.Standard.EMPTYDATE
            ''' <summary>
            ''' Returns a boxed Boolean that the worker casts back: True when nothing has printed
            ''' yet, or when Now is past the previous PrintDate plus one second, so a print at time
            ''' t blocks the next until after t plus 1 s.
            ''' </summary>
            Public Function CanPrint(ByVal previousprint As KObject) As Object
                If previousprint Is Nothing Then
                    Return True
                End If
                If Now() > previousprint.PrintDate.Add(New TimeSpan(0, 0, 1)) Then
                    Return True
                Else
                    Return False
                End If
            End Function
        End Class
#End Region
#Region "printerstatus"

        ''' <summary>
        ''' Walks the printer through four status requests in a fixed order, keeps one byte from
        ''' each reply, and publishes the decoded result to the parent connection and to isOffline.
        ''' </summary>
        Friend Class StatusRequester
            Implements NMLogic.LogicServiceFuncs.IMessageHandler
            ''' <summary>
            ''' Holds one status byte per request kind, stored at the StatusTransmit value minus
            ''' one, and turns them into readable text.
            ''' </summary>
            Private Class ErrorBuilder

                Private Bytes(3) As Byte
                Friend Sub Clear()
                    Array.Clear(Bytes, 0, 4)
                End Sub
                ''' <summary>
                ''' Only the first byte of a reply is kept; an empty buffer leaves the slot
                ''' unchanged.
                ''' </summary>
                Public Sub AddtoBytes(ByVal buff() As Byte, ByVal status As PrinterTanslate.StatusTransmit)
                    If buff.Length > 0 Then
                        Bytes(status - 1) = buff(0)
                    End If
                End Sub
                ''' <summary>
                ''' Builds a space-prefixed list of condition names from the four bytes and sets
                ''' bisOffline to True for each condition that blocks printing; it never sets it
                ''' back to False, so the caller passes False in.
                ''' </summary>
                Public Function Translate(ByRef bisOffline As Boolean) As String
                    Dim errorstring As String = ""
                    Dim x As Boolean
                    ' Order matters: x is set from the OffLine byte's ERRORSOCCURED bit and read
                    ' in the ErrorStatus case, so the cutter and unrecoverable bits are tested
                    ' only if the OffLine slot comes earlier in this loop and reported an error.
                    For i As Integer = 0 To Bytes.Length - 1
                        Dim val As Byte = Bytes(i)
                        Dim p As PrinterTanslate.StatusTransmit = CType(i + 1, PrinterTanslate.StatusTransmit)
                        Select Case p
                            Case PrinterTanslate.StatusTransmit.Printer
                                ' Each check masks the byte with a flag: with OFFLINE as &H8, a
                                ' byte of &H1A has that bit (&H1A And &H8 = &H8) while &H12 does
                                ' not. The text added is the matching NMApp PrinterStatus name
                                ' with underscores shown as spaces.
                                If val And PrinterStatus.OFFLINE Then
                                    errorstring &= " " & NMApp.Product.Printing.PrinterStatus.OFFLINE.ToString.Replace("_", " ")
                                    bisOffline = True
                                End If
                            Case PrinterTanslate.StatusTransmit.OffLine
                                If val And OfflineStatus.COVEROPEN Then
                                    errorstring &= " " & NMApp.Product.Printing.PrinterStatus.COVEROPEN.ToString.Replace("_", " ")
                                    bisOffline = True
                                End If
                                ' Kept for the ErrorStatus case; for example 64 And &H44 = 64,
                                ' which CBool turns into True.
                                x = CBool(OfflineStatus.ERRORSOCCURED And val)
                            Case PrinterTanslate.StatusTransmit.ErrorStatus
                                If x Then
                                    If val And ErrorStatus.AUTOCUTTERERROR Then
                                        errorstring &= " " & NMApp.Product.Printing.PrinterStatus.AUTOCUTTERERROR.ToString.Replace("_", " ")
                                        bisOffline = True
                                    End If

                                    If val And ErrorStatus.UNRECOVERABLEERROR Then
                                        errorstring &= " " & NMApp.Product.Printing.PrinterStatus.UNRECOVERABLEERROR.ToString.Replace("_", " ")
                                        bisOffline = True
                                    End If
                                End If
                            Case PrinterTanslate.StatusTransmit.Paper_Roll_Sensor
                                ' PAPEREND (96) and PAPERNEAREND (12) each cover two bits, so
                                ' either bit set counts. Paper end blocks printing; near end is
                                ' only reported and is not checked once paper end is found.
                                If (val And PaperSensorStatus.PAPEREND) Then
                                    errorstring &= " " & NMApp.Product.Printing.PrinterStatus.PAPEREND.ToString.Replace("_", " ")
                                    bisOffline = True
                                Else
                                    If (val And PaperSensorStatus.PAPERNEAREND) Then
                                        errorstring &= " " & NMApp.Product.Printing.PrinterStatus.PAPERNEAREND.ToString.Replace("_", " ")
                                    End If

                                End If
                        End Select
                    Next
                    ' An empty result means no flagged bit was set in any slot.
                    If errorstring = "" Then
                        Return "Printer OK"
                    Else
                        Return errorstring
                    End If
                End Function
            End Class
            Private Class PrinterStatus
                Friend Const DRAWOPENHIGH As Byte = 4 ' Cover open (0. closed 1. Open)
                Friend Const OFFLINE As Byte = &H8 ' Offline  (0. Online  1. Offline)
                'This status is sent when the
                ' - The status of all the functions is OK
                ' - No irrecoverable error has occurred
                ' - The cover is closed
                'FEED button is not pressed
                'Paper is near the end
                'Not waiting the  pulse power-off
                'the car is at the heat sink

            End Class
            Private Class OfflineStatus
                Friend Const COVEROPEN As Byte = 4 ' Cover open (0. closed 1. Open)
                Friend Const PAPERFEEDING As Byte = 8 '     Paper being fed by the FEED button or the paper feed command
                'Though the FEED bottuon is pressed approx 5 seconds,
                'Paper is fed for a certain length
                Friend Const PRINTINGSTOPPING As Byte = 32
                'Abnormal voltage is detected,
                'processing may be stopped during data processing
                Friend Const ERRORSOCCURED As Byte = 64 'A recoverable or unrecoverable error occured
            End Class
            Private Class ErrorStatus
                Friend Const AUTOCUTTERERROR As Byte = 8
                Friend Const UNRECOVERABLEERROR As Byte = 32
                Friend Const AUTORECOVERERROR As Byte = 64
            End Class
            Private Class PaperSensorStatus
                Friend Const PAPERNEAREND As Byte = 12
                Friend Const PAPEREND As Byte = 96
            End Class
            Private _parent As nmConSocket
            ''' <summary>
            ''' When the last status cycle began; Shouldrequest allows a new cycle only 30 seconds
            ''' after it.
            ''' </summary>
            Private _lastReuestTime As Date = GPI.Dates.Standard.EMPTYDATE
            ''' <summary>
            ''' The request awaiting a reply; HandleMessage uses it to file the reply and to pick
            ''' the next request.
            ''' </summary>
            Private _currentRequest As PrinterTanslate.StatusTransmit = PrinterTanslate.StatusTransmit.Printer
            Private _ErrorBuilder As New ErrorBuilder
            ''' <summary>
            ''' Result of the last completed status cycle; the print worker leaves the queue alone
            ''' while it is True.
            ''' </summary>
            Public isOffline As Boolean = False
            Public Sub New(ByVal parent As nmConSocket)
                _parent = parent
            End Sub

            ''' <summary>
            ''' Advances Printer, then OffLine, then ErrorStatus, then Paper_Roll_Sensor: each reply
            ''' is stored under the outstanding request and the next request is sent. After the
            ''' fourth reply it closes the socket if still connected, decodes the four bytes, and
            ''' pushes out the offline flag and the status text. It always returns Nothing.
            ''' </summary>
            Public Function HandleMessage(ba As CR.Bytes.ByteAppender, BytesRecieved As Integer) As CR.Bytes.ByteAppender Implements NMLogic.LogicServiceFuncs.IMessageHandler.HandleMessage
                Select Case _currentRequest
                    Case PrinterTanslate.StatusTransmit.Printer
                        _ErrorBuilder.AddtoBytes(ba.Buff, Me._currentRequest)
                        LocalRequest(PrinterTanslate.StatusTransmit.OffLine)
                    Case PrinterTanslate.StatusTransmit.OffLine
                        _ErrorBuilder.AddtoBytes(ba.Buff, Me._currentRequest)
                        LocalRequest(PrinterTanslate.StatusTransmit.ErrorStatus)
                    Case PrinterTanslate.StatusTransmit.ErrorStatus
                        _ErrorBuilder.AddtoBytes(ba.Buff, Me._currentRequest)
                        LocalRequest(PrinterTanslate.StatusTransmit.Paper_Roll_Sensor)
                    Case PrinterTanslate.StatusTransmit.Paper_Roll_Sensor
                        _ErrorBuilder.AddtoBytes(ba.Buff, Me._currentRequest)

                        If _parent._sock.IsConnectedandRunning Then
                            _parent._sock.Close()
                        End If

                        Dim boffline As Boolean = False

                        Dim errstring As String = _ErrorBuilder.Translate(boffline)
                        isOffline = boffline
                        _parent.SetPrinterStatusSave(errstring)
                End Select
                Return Nothing
            End Function
            ''' <summary>
            ''' True once more than 30 seconds have passed since the last cycle began, so a cycle
            ''' started at t blocks new ones until after t plus 30 s.
            ''' </summary>
            Public ReadOnly Property Shouldrequest() As Boolean
                Get
                    If Now() > _lastReuestTime.Add(New TimeSpan(0, 0, 30)) Then
                        Return True
                    Else
                        Return False
                    End If
                End Get
            End Property
            ''' <summary>
            ''' The request is recorded as outstanding before it is sent, so the reply HandleMessage
            ''' receives is filed under the right slot.
            ''' </summary>
            Private Sub LocalRequest(status As PrinterTanslate.StatusTransmit)
                Me._currentRequest = status
                Dim bh As New ByteHelper

                Me._parent.PTranslate.RequestPrinterStatus(bh, status)
                Me._parent.SendBytes(bh, True)

            End Sub
            ''' <summary>
            ''' Starts a status cycle at most once per 30 seconds: it clears the previous bytes,
            ''' stamps the time, and sends the first request only if the parent's socket connects.
            ''' After that it calls Close on the parent's sock. The connection status is updated
            ''' either way.
            ''' </summary>
            Friend Sub ReuestPrinterStatus()
                If Not Shouldrequest Then
                    Return
                End If
                _ErrorBuilder.Clear()
                _lastReuestTime = Now()
                If Me._parent._sock.Connect Then
                    LocalRequest(PrinterTanslate.StatusTransmit.Printer)
                    Me._parent.sock.Close()
                End If
                Me._parent.SetConnectionStatus()
            End Sub

        End Class
#End Region
        ''' <summary>
        ''' Set at construction, so the worker's own 30-second poll first fires 30 seconds after
        ''' this object is created.
        ''' </summary>
        Private _lastStausRequest As Date = Now()
        ''' <summary>
        ''' Shared with the worker, which reads its isOffline flag and triggers status cycles.
        ''' </summary>
        Friend Requester As StatusRequester
        ''' <summary>
        ''' Builds the synchronized wrapper over a fresh queue and a status requester bound to the
        ''' same parent connection.
        ''' </summary>
        Public Sub New(ByVal parent As nmConSocket)
            _parent = parent
            exportQue = New Queue
            syncExportQue = Queue.Synchronized(exportQue)
            Requester = New StatusRequester(parent)

        End Sub

        ''' <summary>
        ''' Reflects the shutdown flag, not whether the thread is alive; it is True from Start until
        ''' StopMe or a worker error.
        ''' </summary>
        Friend ReadOnly Property IsRunning() As Boolean
            Get
                Return Not _mshutdown
            End Get
        End Property
        ''' <summary>
        ''' Clears the shutdown flag, then starts a new worker only if the current thread is not
        ''' alive and, when _Are exists, _Are is signaled, meaning any earlier worker has finished.
        ''' WaitOne(0) tests the event without blocking.
        ''' </summary>
        Friend Sub Start()

            _mshutdown = False
            If _Are Is Nothing Then
                If Not _th.IsAlive Then
                    _th = New Thread(AddressOf WorkerThread)
                    _th.Start()
                End If
            Else
                If _Are.WaitOne(0) Then
                    If Not _th.IsAlive Then
                        _th = New Thread(AddressOf WorkerThread)
                        _th.Start()
                    End If
                End If
            End If

        End Sub
        ''' <summary>
        ''' Callable from any thread; the item is stamped with the current time for the stale check.
        ''' </summary>
        Public Sub AddtoQue(ByVal cm As DAL.OBJ.CurrentMessage)
            syncExportQue.Enqueue(New KObject(cm, Now()))
        End Sub

        ''' <summary>
        ''' Drops an item only when the queue holds more than 20 items and the item was queued over
        ''' 15 minutes ago, which already covers the check for more than 10. With 25 items and a
        ''' head queued 20 minutes ago it returns True. It returns False for 15 items of the same
        ''' age, or for 25 items whose head was queued 5 minutes ago.
        ''' </summary>
        Private Function ShouldRemoveFromque(ByVal kobj As KObject) As Boolean


            Dim maxqueitems As Integer = 10
            If syncExportQue.Count > maxqueitems Then
                Dim dt As DateTime
                dt = Now() - New TimeSpan(0, 15, 0) 'If 15 minutes in past
                If kobj.dateAdded < dt Then
                    If syncExportQue.Count > maxqueitems * 2 Then
                        Return True
                    Else
                        Return False
                    End If

                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function
        Private Sub InitPrinter()
            Requester.ReuestPrinterStatus()
        End Sub
        ''' <summary>
        ''' Runs until the shutdown flag is set: it resets _Are so Start and Shutdown see a worker
        ''' in progress, requests status once, then handles the queue head by head and polls status
        ''' every 30 seconds. Any unexpected exception sets the shutdown flag and ends the worker.
        ''' </summary>
        Private Sub WorkerThread()
            _Are = New ManualResetEvent(False)

            Try
                InitPrinter()
                While Not _mshutdown
                    While syncExportQue.Count > 0
                        ' Peek rather than Dequeue: the item stays at the head until it is printed
                        ' or dropped, so a failed print is retried on the next pass after the 50
                        ' ms pause.
                        Dim kobj As KObject = CType(syncExportQue.Peek, KObject)
                        If kobj Is Nothing Then
                            If _mshutdown Then
                                Exit While ' idle thread should not run
                            End If
                        ElseIf ShouldRemoveFromque(kobj) Then
                            syncExportQue.Dequeue()
                            ADebug.DebugBase.Current?.DebugWrite("dumping que object added" & NMApp.Formatting.DateFMT.DateandTime(kobj.dateAdded))
                        ElseIf Not Requester.isOffline Then
                            If CType(kobj.CanPrint(_lastprinted), Boolean) Then
                                ' The item leaves the queue only after Print reports success. Its
                                ' PrintDate is set before it becomes _lastprinted, so the next
                                ' CanPrint measures from this print.
                                If Me._parent.Print(kobj.cm) Then
                                    kobj.PrintDate = Now()
                                    syncExportQue.Dequeue()
                                    _lastprinted = kobj
                                ElseIf _mshutdown Then
                                    Exit While
                                End If
                            End If
                        Else
                            ' When the last status cycle reported the printer offline, leave the
                            ' queue untouched and go on to the status poll, whose later cycles can
                            ' clear the flag.
                            Exit While
                        End If
                        System.Threading.Thread.Sleep(50)
                    End While
                    System.Threading.Thread.Sleep(50)

                    ' Polls every 30 seconds here, and ReuestPrinterStatus also applies its own
                    ' 30-second limit.
                    If _lastStausRequest.AddSeconds(30) < Now() Then
                        _lastStausRequest = Now()
                        Requester.ReuestPrinterStatus()
                    End If

                End While

            Catch ex As System.Threading.ThreadAbortException
                ADebug.DebugBase.Current?.DebugWrite("print queue Thread aborted by user")

            Catch ex2 As Exception
                _mshutdown = True
                ADebug.DebugBase.Current?.DebugWrite("print queue Thread error " & ex2.ToString())
            Finally
                ' Signaled on every exit path, so Shutdown's wait ends and Start can launch a new
                ' worker.
                _Are.Set()
                ADebug.DebugBase.Current?.DebugWrite("print queue Thread Stopped")

            End Try

        End Sub

        ''' <summary>
        ''' Runs on its own thread: waits up to 10 seconds for the worker to signal _Are, then
        ''' aborts the worker if it is still alive.
        ''' </summary>
        Private Sub Shutdown()


            If Not _Are Is Nothing Then

                If Not _Are.WaitOne(10000) Then
                    ADebug.DebugBase.Current?.DebugWrite("print queue Wait on Stop timed out ")
                    If Not _th Is Nothing AndAlso _th.IsAlive Then
                        _th.Abort()
                    End If
                Else
                    ADebug.DebugBase.Current?.DebugWrite("print queue Wait on stop ok")
                End If


            End If
        End Sub
        ''' <summary>
        ''' Returns at once when already shut down; otherwise it sets the flag the worker loop
        ''' checks and waits for the worker on a separate thread, so the caller is not blocked.
        ''' </summary>
        Friend Sub StopMe()
            If _mshutdown Then
                Return
            End If
            _mshutdown = True
            Dim th2 As New Threading.Thread(AddressOf Shutdown)
            th2.Start()
        End Sub
    End Class
End Namespace
