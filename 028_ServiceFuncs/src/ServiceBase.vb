' Runs a long-lived service object whose worker thread repeats one cycle: a registration check,
' draining a shared keyed message queue into the message handler, user and status updates,
' escalation scheduling, custom messages, heartbeats, pager date updates and old-log cleanup, then
' a 200 ms pause. Init prepares the handlers, registration, upgrader and diagnostics,
' ConnectFunctions opens the targets and sources, and StartupComplete starts the thread.
' Connections push messages into the queue through AddMessage, AddMessages and AddDataRow, and the
' worker also polls some connections itself. OnStop tears everything down only if startup was
' marked complete.
Imports DAL.OBJ
Imports MsgDecoding
Imports DAL.objects
Imports ServiceFuncs._Connections.Targets.After_2017_11_12
Imports DebugSettings
Imports CR.General
Imports ServiceFuncs._Connections.Targets
Imports NMLogic
Imports NMLogic.AppDevice
Imports ServiceFuncs.SubClasses
Imports NMLogic.LogicServiceFuncs
Imports DAL.OBJ.objects
Imports DORMERIX
Imports DORMERIX.Utilities
Imports UpgraderApp.Registration
Imports MsgDecoding.Decoding
Imports PelroLia.ParentApps
Imports System.Threading
Imports CR
Imports CR.Bytes
Imports CR.ThreadClasses
Imports DAL.OBJ.App.Settings
Imports System.Threading.Thread
Imports SQLLib.Serv
Imports SQLLib.Serv.Init
Imports NMLogic.Initialisation
Imports SQLLib
Imports NMApp.AppLogging
Imports NMApp.Debugging

Partial Public Class ServiceBase
    Inherits SafeNewThread
    Implements IServiceFunctions
    Implements IWinServFunctions
    Implements IRegGrandparent
    Implements PelroLia.FileClient.IGrandParent, PelroLia.FileClient.IParent
    ''' <summary>
    ''' Shared across all instances and read by nothing in this class.
    ''' </summary>
    Public Shared ISTESTING As Boolean = False
    ''' <summary>
    ''' Counts completed worker cycles for the WORKER_ALIVE line and is never reset.
    ''' </summary>
    Private _workercycles As Long = 0
    ''' <summary>
    ''' Starts at DateTime.MinValue, so the first completed cycle always writes WORKER_ALIVE. After
    ''' that the line is written at most once every 60 seconds.
    ''' </summary>
    Private _workerlastlog As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Both constructors create this. It is refreshed with the other handlers, connected first in
    ''' ConnectFunctions and closed first in CloseAllConnections.
    ''' </summary>
    Private _PassThroughInner As PassThroughInner

    ''' <summary>
    ''' Wraps the whole loop in one Try, so the first unhandled exception ends the loop. Finally
    ''' then signals _ar and runs OnStop on every exit path.
    ''' </summary>
    Private Sub Runwithexhandling()
        AppLogger.Inst.Log(AppLogLevel.Info, "ServiceBase", "SelbeNor service worker thread starting.", {"Service", "Startup"}, Nothing, False)
        Try
            Do
                WorkerFunction()
                Wait()
            Loop While Not IsStoppedorShuttingDown

            Send("Thread exiting loop")
        Catch et As Threading.ThreadAbortException
            SendEX("Runthread", et)
        Catch ex As Exception
            AppLogger.Inst.Log(AppLogLevel.Error, "ServiceBase", "Unhandled exception in service worker loop.", {"Service"}, ex.ToString, False)
            HandleException(ex)
        Finally
            AppLogger.Inst.Log(AppLogLevel.Info, "ServiceBase", "SelbeNor service worker thread stopped.", {"Service", "Shutdown"}, Nothing, False)
            If _ar IsNot Nothing Then
                _ar.Set()
            End If
            OnStop()
        End Try
    End Sub

    ''' <summary>
    ''' Has no exception handling at all. An exception leaves the loop without signalling _ar or
    ''' running OnStop.
    ''' </summary>
    Private Sub Runwithnoexceptionhandling()
        Do
            WorkerFunction()
            Wait()
        Loop While Not IsStoppedorShuttingDown

        Send("Thread exiting loop")
        If _ar IsNot Nothing Then
            _ar.Set()
        End If
        OnStop()
    End Sub

    ' An uncaught exception in WorkerFunction would end the worker thread.
    ' So a failed cycle is handled, counted and reported, and the thread keeps
    ' running. The next cycle gets its own go.
    Private Sub Runwithcycleexceptionhandling()

        ' Counts failed cycles in a row. For example, three failed cycles followed by a good one
        ' give "after 3 failed cycle(s)", and the count goes back to 0.
        Dim consecutivefailures As Integer = 0
        Do
            Try
                WorkerFunction()
                If consecutivefailures > 0 Then
                    Send("WORKER_RECOVERED cycle completed normally after " & consecutivefailures & " failed cycle(s)")
                    AppLogger.Inst.Log(AppLogLevel.Info, "ServiceBase", _
                        "WORKER_RECOVERED the service worker thread completed a full cycle after " & consecutivefailures & _
                        " failed cycle(s). Message handling is running again.", {"Service"}, Nothing, False)
                End If
                consecutivefailures = 0
            Catch et As Threading.ThreadAbortException
                SendEX("Runthread", et)
                Throw
            Catch ex As Exception
                consecutivefailures += 1
                HandleException(ex)
                Send("WORKER_SKIPPED_CYCLE consecutive failures=" & consecutivefailures & _
                    " - this cycle did no message handling; the thread is still alive and will retry")
            End Try
            ' Runs after both successful and failed cycles, so a failing cycle still pauses before
            ' it is retried.
            Wait()
        Loop While Not IsStoppedorShuttingDown

        ' Reached once IsStoppedorShuttingDown is true. It signals _ar for any waiter, then runs
        ' the shutdown teardown.
        Send("Thread exiting loop")
        If _ar IsNot Nothing Then
            _ar.Set()
        End If
        OnStop()
    End Sub

    ''' <summary>
    ''' OnStart is empty here. _ar is created before the loop so that the Set call after the loop
    ''' finds it.
    ''' </summary>
    Protected Overrides Sub Runthread()
        Send("thread started")
        OnStart()
        _ar = New System.Threading.AutoResetEvent(False)
        Runwithcycleexceptionhandling()
    End Sub

    ''' <summary>
    ''' Each step records its name in currentstage before it runs, so a failure can be logged with
    ''' the stage where it happened.
    ''' </summary>
    Protected Overrides Sub WorkerFunction()

        Dim currentstage As String = ""
        Try

            ' ShouldCheckReg always returns True. A failed registration check returns early: this
            ' cycle skips all later work and does not add to _workercycles.
            If ShouldCheckReg Then

                currentstage = "Registration.Inst.CheckRegistration()"
                If Not Registration.Inst.CheckRegistration(False, Me) Then
                    Exit Sub
                End If
            End If
            ' _registration is only assigned in Init, so before Init runs this step is skipped.
            If _registration IsNot Nothing Then
                currentstage = "RegistrationServerCheck"
                _registration.ThreadFunctions()
            End If

            ' The pause is checked after the registration work, so registration keeps running
            ' while everything below, including refresh, is skipped.
            If _Pause Then
                Exit Sub
            End If

            If ShouldRefresh Then
                Me.refresh(False)
            End If

            currentstage = "GetMessages"
            ' Returns a batch taken from the shared queue after polling the connected sources.
            Dim lst = GetMessages()
            currentstage = "HandleNewStringMessages"
            _MessageHandler.HandleNewStringMessages(lst)

            'update all current message
            currentstage = "HandlemessageUdates"
            _MessageHandler.HandlemessageUdates()

            'add any extra users
            currentstage = "AddUsersAvailable"
            _Userhandler.AddUsersAvailable(False)

            currentstage = "UpdateFromLoginstatus"
            _Userhandler.UpdateFromLoginstatus()

            currentstage = "HandleOnMainThread"
            _Userhandler.HandleOnMainThread()

            'logout excape users
            currentstage = "HandleLogOuts"
            _Userhandler.StatusChangeH.HandleLogOuts()

            'create scheduled events for escaltions and physical/playder alerts
            currentstage = "CreateScheduledEventsandAlerts"
            _MessageHandler.CreateScheduledEventsandAlerts()

            currentstage = "UpdateCurrentMessages2"
            _MessageHandler.UpdateCurrentMessages2()


            currentstage = "SendCustomMessages"
            _CustomMessageHandler.SendCustomMessages()

            currentstage = "SendAllHeartBeatsIfTimeUP"
            ' The heartbeat and connection-source steps are given the current local time, while
            ' pager dates below use SB.Getdate, which can come from a form's IDateGetter.
            _NCTargetFinder.SendAllHeartBeatsIfTimeUP(Now)

            currentstage = "HandleOnmainThread"
            _conSourceHandler.HandleOnmainThread(Now)

            currentstage = "HandleExtraStuffonMainThread"
            _NCTargetFinder.HandleExtraStuffonMainThread()

            currentstage = "UpdateDates"
            _PagerTimeUdater.UpdateDates(SB.Getdate)

            currentstage = "DeleteOldStuff"
            _LogClearer.DeleteOldStuff()

            ' Counted only when every stage above finished without an early exit or an exception.
            _workercycles += 1
            If Now > _workerlastlog.AddSeconds(60) Then
                _workerlastlog = Now
                Send("WORKER_ALIVE completed cycles=" & _workercycles)
            End If

        Catch ex As Exception
            AppLogger.Inst.Log(AppLogLevel.Error, "ServiceBase", _
                "WORKER_CRASH the service worker thread threw during stage '" & currentstage & _
                "'. The thread is about to die and the service will keep running with no message handling, no escalation and no heartbeats until it is restarted.", _
                {"Service"}, ex.ToString, False)
            ' Any failure in SendEX itself is swallowed so that the original exception is the one
            ' rethrown.
            Try
                SendEX("WORKER_CRASH stage=" & currentstage & " - message handling, escalation and heartbeats have STOPPED and will not resume until the service is restarted. A mobile handset reporting a push gap across this time is explained by THIS, not by anything on the handset", ex)
            Catch
            End Try
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' When this is set, Getdate reads the date from it. The form constructor fills it when the
    ''' form implements IDateGetter.
    ''' </summary>
    Public Property DateGetter As IDateGetter

#Region "create"
    ''' <summary>
    ''' This is the service constructor. Field initialisers such as _NCTargetFinder have already run
    ''' when the body starts, so CreateHandlers can pass the finder to PagerTimeUpdater.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        SQLLib.InitOld.TWMHolder.Inst.InitAssemblyClasses("NMDAL2")
        ' SB is shared, so it points at the last constructed instance. WorkerFunction reads the
        ' date through it.
        SB = Me

        ' Writer is assigned before CreateHandlers. At this point the setter finds _MessageHandler
        ' still Nothing, so Init later hands the writer to the message handler explicitly.
        Writer = MessageServiceDebugger.This
        Me.CreateHandlers(True)
        _InitInfo = New InitInfo(Me)
        _PassThroughInner = New PassThroughInner

    End Sub


    ''' <summary>
    ''' This is the form constructor. It does not register the NMDAL2 assembly classes and builds
    ''' the handlers with CreateHandlers(False). The Actionsider set here makes OnListChange push
    ''' lists to the form.
    ''' </summary>
    Public Sub New(ByVal frm As ALTEVIA.Utilities.IActionRunner)
        MyBase.New()
        SB = Me
        Me._FormSider = New Actionsider(frm)
        Writer = MessageServiceDebugger.This
        Me.CreateHandlers(False)
        _InitInfo = New InitInfo(Me)
        Dim dg = TryCast(frm, IDateGetter)
        If dg IsNot Nothing Then
            Me.DateGetter = dg
        End If
        _PassThroughInner = New PassThroughInner
    End Sub

    Friend ReadOnly Property UsersHandler As UserHandler
        Get
            Return _Userhandler
        End Get

    End Property


    Public ReadOnly Property MsgHandler As MessageHandler
        Get
            Return _MessageHandler
        End Get
    End Property

    ''' <summary>
    ''' Falls back to the local clock when no DateGetter was supplied.
    ''' </summary>
    Friend Function Getdate() As Date
        If Me.DateGetter IsNot Nothing Then
            Return DateGetter.GetDate
        Else
            Return Now
        End If
    End Function
    Protected _Flter As Filterbase
    Protected _MessageDecoder As DecoderBase
    Private _MessageHandler As MessageHandler
    Friend _Userhandler As UserHandler
    Protected _FormSider As Actionsider
    Private _CustomMessageHandler As CustomMessageHandler

    ''' <summary>
    ''' Built at field initialisation with this instance, before any constructor body. This is why
    ''' CreateHandlers and Init can use it without a null check.
    ''' </summary>
    Protected _NCTargetFinder As _Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder = New _Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder(Me)
    Protected _conSourceHandler As MsgConnectionSourceHandler
    Private _SendPagerMessages As Boolean = True


    Public Overridable Property SendPagerMessages As Boolean
        Get
            Return _SendPagerMessages
        End Get
        Set(value As Boolean)
            _SendPagerMessages = value
        End Set
    End Property
#End Region


    Public ReadOnly Property ConnectionHandler() As MsgConnectionSourceHandler
        Get
            Return _conSourceHandler
        End Get
    End Property

#Region "start"

    Public Property Pause As Boolean
        Get
            Return _Pause
        End Get
        Set(ByVal value As Boolean)
            _Pause = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Returns Nothing when there is no message handler, and OnListChange then passes Nothing on.
    ''' </summary>
    Protected Function GetCurrentList() As List(Of DAL.OBJ.CurrentMessage)
        If _MessageHandler IsNot Nothing Then
            Return _MessageHandler.GetCurrentList
        End If
    End Function

    ''' <summary>
    ''' Does nothing unless a form constructor supplied _FormSider.
    ''' </summary>
    Public Overridable Sub OnListChange() Implements IServiceFunctions.OnListChange
        If _FormSider IsNot Nothing Then
            Dim lst = GetCurrentList()
            _FormSider.ActionSub(lst)
        End If
    End Sub


    Private _PKStringDRQue As New PKStringDRQue
    Private _Pause As Boolean = False

    ''' <summary>
    ''' Rows arriving after the service stopped are silently dropped. Accepted rows are queued under
    ''' the primary key of the connection's parent.
    ''' </summary>
    Public Sub AddDataRow(ByVal dr As DataRow, ByVal con As IMessageSourceCon) Implements IServiceFunctions.AddDataRow
        If DAL.OBJ.CurrentMessage.DB.eh.IsServiceStopped Then
            Return
        End If
        _PKStringDRQue.AddMessage(dr, con.NM_Connection_Parent.PrimaryKey)
    End Sub

    ''' <summary>
    ''' Follows the same stop check and keying as AddDataRow, for one string message.
    ''' </summary>
    Public Sub AddMessage(ByVal msg As String, ByVal con As IMessageSourceCon) Implements IServiceFunctions.AddMessage
        If DAL.OBJ.CurrentMessage.DB.eh.IsServiceStopped Then
            Return
        End If
        _PKStringDRQue.AddMessage(msg, con.NM_Connection_Parent.PrimaryKey)
    End Sub


    ''' <summary>
    ''' The stop check runs once before the loop, so a list that is already being added is queued in
    ''' full.
    ''' </summary>
    Public Sub AddMessages(ByVal lst As List(Of String), ByVal con As IMessageSourceCon) Implements IServiceFunctions.AddMessages
        If DAL.OBJ.CurrentMessage.DB.eh.IsServiceStopped Then
            Return
        End If
        For Each s In lst
            _PKStringDRQue.AddMessage(s, con.NM_Connection_Parent.PrimaryKey)
        Next
    End Sub

    Private _Directprinter As NMLogic.Products.DirectPrinter = NMLogic.Products.DirectPrinter.Inst

    ''' <summary>
    ''' The setter uses DirectCast, so assigning a filter that is not a Filterbase throws
    ''' InvalidCastException.
    ''' </summary>
    Public Property Filter As NMLogic.LogicServiceFuncs.IFilter Implements NMLogic.LogicServiceFuncs.IServiceFunctions.Filter
        Get
            Return Me._Flter
        End Get
        Set(value As NMLogic.LogicServiceFuncs.IFilter)
            Me._Flter = DirectCast(value, Filterbase)
        End Set
    End Property

    Private InternalMessageList As New List(Of String)

#Region "stop"
    Public Overrides Sub FinalStop()

    End Sub

    ''' <summary>
    ''' Skips the 200 ms sleep once stopping has begun, so the loop condition is checked again at
    ''' once.
    ''' </summary>
    Protected Overrides Sub Wait()
        If Not Me.IsStoppedorShuttingDown Then
            Thread.Sleep(200)
        End If
    End Sub

#End Region


#Region "updates"

    Private LastCount As Integer

#End Region

    Public ReadOnly Property NotifyConnectionFinder As _Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder
        Get
            Return Me._NCTargetFinder
        End Get
    End Property


#Region "refresh"
    ''' <summary>
    ''' The first exception is written out and the refresh steps after it are skipped. Nothing is
    ''' thrown, so the worker cycle goes on.
    ''' </summary>
    Private Sub refresh(ByVal bfirstrefresh As Boolean)
        Try
            _NCTargetFinder.Refresh()
            _MessageHandler.Refresh()
            _Userhandler.Refresh(bfirstrefresh)
            _MessageDecoder.Refresh()

            MessageBuilder.Inst.Initrefresh(Me.Writer, False)

            _Directprinter.InitRefresh(Nothing)
            _PassThroughInner.Refresh()
        Catch ex As Exception
            DF.WriteEX("", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Rethrows a RegistrationException and leaves any other exception as it is.
    ''' </summary>
    Protected Overrides Sub OnHandleException(ex As System.Exception)
        Dim RegEx = TryCast(ex, RegistrationException)
        If RegEx IsNot Nothing Then
            Throw RegEx
        End If
    End Sub

    ''' <summary>
    ''' Setting a decoder refreshes it at once, so assigning Nothing would throw
    ''' NullReferenceException.
    ''' </summary>
    Public Property MessageDecoder As DecoderBase
        Get
            Return _MessageDecoder
        End Get
        Set(value As DecoderBase)
            _MessageDecoder = value
            _MessageDecoder.Refresh()
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Only connected sources without AutoAddMessages are polled. Their strings are queued under
    ''' the parent connection key, and then the queue fills drlist with 10 passed as the batch
    ''' argument.
    ''' </summary>
    Private Function GetMessages() As List(Of PKStringDRQue.PKStringDR)


        Dim strlist As New List(Of String)
        For Each consource In _conSourceHandler.Connections
            If consource.IsConnected AndAlso Not consource.AutoAddMessages Then
                consource.GetMessages(strlist)
                For Each s In strlist
                    _PKStringDRQue.AddMessage(s, consource.NM_Connection_Parent.PrimaryKey)
                Next
            End If
        Next

        Dim drlist As New List(Of PKStringDRQue.PKStringDR)
        Dim change = Math.Abs(_PKStringDRQue.Count - LastCount)

        ' LastCount holds the queue size seen on the previous call.
        LastCount = _PKStringDRQue.Count
        _PKStringDRQue.GetMessages(drlist, 10)
        Return drlist
    End Function


#Region "IServiceFunctions"

#End Region

    Protected Overrides ReadOnly Property Name() As String
        Get
            Return "SelbeNor Service"
        End Get
    End Property


#Region "Load"
    Private _IsServiceStatupComplete As Boolean
    Public Property IsServiceStatupComplete() As Boolean
        Get
            Return _IsServiceStatupComplete
        End Get
        Set(ByVal value As Boolean)
            _IsServiceStatupComplete = value
        End Set
    End Property

    Private Event IStartUpFunction_OnStop() Implements SQLLib.Serv.Init.IWinServFunctions.OnStop

    Private _startupChecker As StartupSQLServiceChecker
    Private _InitInfo As WinServiceWithSqlInit
    Private _ShouldCheckReg As Boolean = True

    Public ReadOnly Property ShouldCheckReg As Boolean Implements IRegGrandparent.ShouldCheckReg
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Writes the startup log line and then hands over to the WinServiceWithSqlInit built in the
    ''' constructor. The balsoconnect argument is not read.
    ''' </summary>
    Public Sub InitAndConnnectService(balsoconnect As Boolean)
        AppLogger.Inst.Log(AppLogLevel.Info, "ServiceBase", "SelbeNor service initialising.", {"Service", "Startup"}, Nothing, False)
        _InitInfo.StartServiceWithInit()
    End Sub

    Private ReadOnly Property StartFromForm

        Get
            Return _FormSider IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property isConnectedorRunning As Boolean Implements IWinServFunctions.isConnectedorRunning
        Get
            Return IsRunningorStarting
        End Get
    End Property

    ''' <summary>
    ''' Marks startup complete before starting the thread. OnStop relies on this flag to decide
    ''' whether to tear down the handlers.
    ''' </summary>
    Public Sub StartupComplete() Implements IServiceFunctions.StartupComplete, IWinServFunctions.StartupComplete
        Me.IsServiceStatupComplete = True
        Me.start()
    End Sub


    Protected Overrides Sub OnStart()

    End Sub

    ''' <summary>
    ''' The order matters. Every handler receives this instance, and PagerTimeUpdater needs
    ''' _NCTargetFinder, which exists from field initialisation.
    ''' </summary>
    Public Sub CreateHandlers(ByVal bfromservice As Boolean)
        _CustomMessageHandler = New CustomMessageHandler(Me)
        _MessageDecoder = New DecoderBase(bfromservice)
        _Flter = New Filterbase(Me)
        _Userhandler = New UserHandler(Me)
        _MessageHandler = New MessageHandler(Me)
        _conSourceHandler = New MsgConnectionSourceHandler(Me)
        InitDebugDirectoryIfNotinReg()
        Me._PagerTimeUdater = New PagerTimeUpdater(Me._NCTargetFinder)
    End Sub
    Private _PagerTimeUdater As PagerTimeUpdater

#End Region

    ''' <summary>
    ''' The setter also pushes the writer to the message handler, but only once that handler exists.
    ''' </summary>
    Public Overrides Property Writer As IDebugBase
        Get
            Return MyBase.Writer
        End Get
        Set(value As IDebugBase)
            MyBase.Writer = value
            If _MessageHandler IsNot Nothing Then
                _MessageHandler.Writer = value
            End If
        End Set
    End Property


    Private _LogClearer As New SubClasses.Misc.LogClearer

    Private _MobileDiagListener As MobileDiagnostics.MobileDiagListener
    Private _MobileDeviceReaper As MobileDiagnostics.MobileDeviceReaper

    ''' <summary>
    ''' The registration check runs with True here, unlike the worker's False. Its result is not
    ''' read, but a RegistrationException raised inside it would stop Init.
    ''' </summary>
    Protected Overridable Sub Init() Implements IWinServFunctions.InitFunctions


        If ShouldCheckReg Then
            Registration.Inst.CheckRegistration(True, Me)
        End If
        ' The upgrade file client and the periodic check with the registration server.
        _Upgrader.Init(Me, Nothing, Nothing)
        _Upgrader.ConnectandStart()
        _registration = New PelroLia.RegService.ClientRegistrationServiceFuncs(Me)
        _registration.Init()

        _PassThroughInner.InitMe()
        NMLogic.Init.GeneralInit.UpdateEscalationUserGroupPks()
        NMLogic.Init.GeneralInit.InitSeviceDevicesIgnoreOnlineStatus()
        NMLogic.Init.GeneralInit.InitPlayeralertType()
        NMLogic.Init.GeneralInit.AddDataToMachineGroups()

        DAL.OBJ.Customer.DB.UpdateAllNullCustomers()

        ' This is cleared here and set again only by StartupComplete, so a stop during
        ' initialisation skips the full teardown.
        Me.IsServiceStatupComplete = False

        Me._MessageDecoder.Init(Writer)



        _Directprinter.InitRefresh(Writer)
        _MessageHandler.Writer = Writer

        Me._Userhandler.onstartup()
        _Userhandler.Refresh(True)

        Me._PagerTimeUdater.Init(Writer)
        Me._NCTargetFinder.Init(Writer)
        _conSourceHandler.Init()
        _conSourceHandler.SetLoggers(Writer)

        ' Mobile device diagnostics
        _MobileDiagListener = New MobileDiagnostics.MobileDiagListener(Writer)
        _MobileDiagListener.StartMe()
        _MobileDeviceReaper = New MobileDiagnostics.MobileDeviceReaper(Writer)
        _MobileDeviceReaper.StartMe()

        ' A purge failure is only written to the debug writer and does not stop initialisation.
        Try
            AppLogger.Inst.Purge()
        Catch ex As Exception
            Writer.DebugWrite("APPLOG_PURGE failed - " & ex.Message)
        End Try

        _MessageHandler.Init()

        ' Pushes the initial message list to the form, if there is one.
        OnListChange()
        _MessageDecoder.Refresh()
        MessageBuilder.Inst.Initrefresh(Writer, False)

        ' The POP3 direct handler is set up only when a connection source reports POP3, and it is
        ' given the SMS connection of the target finder.
        If _conSourceHandler.HasPop3 Then
            Pop3DirectMessageHandler.Inst.Init(_NCTargetFinder.SmsConnection)
        End If
    End Sub


    ''' <summary>
    ''' Returns True only when every open succeeds. Any other exception is written out, and the
    ''' function then falls through to its default False.
    ''' </summary>
    Protected Overridable Function ConnectFunctions() As Boolean Implements IWinServFunctions.ConnectFunctions
        Try

            ' A RegistrationException from any of these opens propagates. Any other exception is
            ' written out, and the opens after it in this list are skipped.
            _PassThroughInner.Connect()

            Me._NCTargetFinder.OpenAll()
            _conSourceHandler.OpenAll()
            _Userhandler.OnlineDeviceHandler2.RefreshOnlinestatus()
            _Directprinter.Start()
            Return True
        Catch ex As UpgraderApp.Registration.RegistrationException
            ' A registration failure must reach the caller instead of being logged like other
            ' errors.
            Throw ex
        Catch ex As Exception
            DF.WriteEX("", ex)
        End Try

    End Function


    Public Overrides Sub StopMe() Implements IWinServFunctions.StopMe
        MyBase.StopMe()

    End Sub


    ''' <summary>
    ''' The event is raised both at the start and at the end of shutdown. The full teardown runs
    ''' only after StartupComplete.
    ''' </summary>
    Protected Overrides Sub OnStop()
        ' A stopping service marks its calls inactive, so no client shows them as live.
        Dim bshouldmarkmessagesasinactiveonshutdown As Boolean = True
        RaiseEvent IStartUpFunction_OnStop()
        If Me.IsServiceStatupComplete Then
            AppLogger.Inst.Log(AppLogLevel.Info, "ServiceBase", "SelbeNor service stopping - closing connections.", {"Service", "Shutdown"}, Nothing, False)
            ' Connections close first, so no new messages arrive while the handlers are cleared.
            CloseAllConnections()

            If _MobileDiagListener IsNot Nothing Then
                Me._MobileDiagListener.StopMe()
            End If
            If _MobileDeviceReaper IsNot Nothing Then
                _MobileDeviceReaper.StopMe()
            End If

            If _MessageHandler IsNot Nothing Then
                _MessageHandler.Clearall()
            End If

            ' This is always True, so shutdown always deletes the saved messages and passes True
            ' to the user handler.
            If bshouldmarkmessagesasinactiveonshutdown = True Then
                DataBaseSaver.ServiceSaver.Inst.DeletAllmessages()
            End If
            If _Userhandler IsNot Nothing Then
                _Userhandler.onShutdown(bshouldmarkmessagesasinactiveonshutdown)

            End If

            ' Sends the now cleared list to the form, so it stops showing old messages.
            If bshouldmarkmessagesasinactiveonshutdown = True Then
                OnListChange()
            End If


            Me._Directprinter.Close()

        End If
        MyBase.OnStop()
        RaiseEvent IStartUpFunction_OnStop()
    End Sub

    ''' <summary>
    ''' _PassThroughInner is created in both constructors, so it needs no null check, unlike the
    ''' other two.
    ''' </summary>
    Private Sub CloseAllConnections()

        _PassThroughInner.Close()

        If _conSourceHandler IsNot Nothing Then
            _conSourceHandler.CloseAll()
        End If


        If _NCTargetFinder IsNot Nothing Then
            _NCTargetFinder.CloseAll()
        End If

    End Sub

#Region "Registration"
    Public Property IsStarting As Boolean Implements IRegGrandparent.IsStarting, IWinServFunctions.IsStarting
    Public Overloads Overrides ReadOnly Property IsRunningorStarting As Boolean Implements PelroLia.FileClient.IParent.IsRunningorStarting
        Get
            Return MyBase.IsRunningorStarting
        End Get
    End Property
    Private Shared _regFail As Boolean = False
    Private _registration As PelroLia.RegService.ClientRegistrationServiceFuncs
    Private _SiteInfo As SiteInfo

    ''' <summary>
    ''' An empty appender clears SiteVals, and a non-empty one stores its buffer. When there is no
    ''' appender, RegDataV8 is cleared before the save. Nothing happens for a null site.
    ''' </summary>
    Public Shared Sub SaveRegtoSite(ByVal site As SiteInfo, ByVal bas As ByteAppender)
        If site IsNot Nothing Then
            If bas IsNot Nothing Then
                If bas.Length = 0 Then
                    site.SiteVals = Nothing
                Else
                    site.SiteVals = bas.Buff
                End If
                SiteInfo.DB.SaveObjectOneProperty(site, SiteInfo.Prop.SiteVals)
            Else
                site.RegDataV8 = Nothing
                SiteInfo.DB.SaveObjectOneProperty(site, SiteInfo.Prop.SiteVals)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The regstatus argument is not used; only the appender contents are saved to the site.
    ''' </summary>
    Public Sub SetRegistrationStatus(ByVal regstatus As RegStatus, bas As ByteAppender) Implements IRegGrandparent.SetRegistrationStatus
        Dim site = Me.getSite

        If site IsNot Nothing Then
            SaveRegtoSite(site, bas)
        End If

    End Sub

    ''' <summary>
    ''' Returns an empty string when no site record can be loaded.
    ''' </summary>
    Public Function GetSiteName() As String Implements IRegGrandparent.GetSiteName
        Dim s = getSite()

        If s IsNot Nothing Then
            Return s.SiteName
        Else
            Return ""
        End If
    End Function
    Public ReadOnly Property ApplicationGroup() As ApplicationGroups Implements IRegGrandparent.ApplicationGroup
        Get
            Return ApplicationGroups.SelbeNor
        End Get
    End Property

    ''' <summary>
    ''' The site is loaded once and then cached for the life of the instance. A Nothing result is
    ''' looked up again on the next call.
    ''' </summary>
    Private Function getSite() As SiteInfo
        If _SiteInfo Is Nothing Then
            _SiteInfo = SiteInfo.DB.GetSiteInfo
        End If
        Return _SiteInfo
    End Function

#End Region

#Region "seriveservicefunctions"
    Private _Upgrader As New PelroLia.ParentApps.ApplicationService.Client_in_ApplicationService(Me)

    Public Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long) Implements IServiceFunctions.AfterFileDataReceived, PelroLia.FileClient.IGrandParent.AfterFileDataReceived

    End Sub


    Public ReadOnly Property IsUpgraderApp() As Boolean Implements PelroLia.FileClient.IGrandParent.IsUpgraderApp

        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property ApplicationName() As String Implements PelroLia.FileClient.IGrandParent.ApplicationName
        Get
            Return "SelbeNor"
        End Get
    End Property
    ''' <summary>
    ''' Asks the Windows service host to stop. It only writes a debug line when the host service
    ''' object is missing, and does nothing without a WinServiceInit.
    ''' </summary>
    Private Sub Stopservice()
        If WinServiceInit IsNot Nothing Then
            If WinServiceInit.WidowsService IsNot Nothing Then
                DF.DebugWrite("stopping service")
                WinServiceInit.WidowsService.Stop()
            Else
                DF.DebugWrite("WinServiceInit.Service was nothing")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a shutdown request coming from below stops the Windows service. Other requests are
    ''' ignored.
    ''' </summary>
    Public Sub Shutdown(ByVal bwasfrombelow As Boolean) Implements PelroLia.FileClient.IGrandParent.Shutdown
        If bwasfrombelow Then
            Stopservice()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Set by both constructors. WorkerFunction reads it to get the date.
    ''' </summary>
    Private Shared SB As ServiceBase

    Public Property WinServiceInit As WinServiceInit Implements IWinServFunctions.WinServiceInit

    Public ReadOnly Property ServiceName As String Implements PelroLia.FileClient.IGrandParent.ServiceName
        Get
            Return "SelbeNor Service"
        End Get
    End Property

    Public Sub AfterFinalShutdown() Implements PelroLia.FileClient.IGrandParent.AfterFinalShutdown

    End Sub
End Class
