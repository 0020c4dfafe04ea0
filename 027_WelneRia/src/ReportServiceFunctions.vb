' Runs a background worker that loads scheduled-report definitions from the database, decides on
' each tick which ones are due, builds and emails them, and retries failed sends. The constructor
' creates four helpers that all hold this instance as parent. InitFunctions turns database rows
' into the in-memory schedule list through ReportSender.GetRIRInit. WorkerFunction reloads that
' list when ShouldRefresh is true, then asks ReportSender whether each schedule is due and sends
' it, and finally runs the queued incident-report sender and the image-event deleter. ReportSender
' keeps failure counts and retry times per report and advances a schedule after a successful send
' or after its last allowed attempt. The shared RS field points at the most recently constructed
' instance, whose clock GetRIRInit reads.
Imports CR.General

Public Class ReportServiceFunctions
    Inherits CR.ThreadClasses.SafeNewThread
    Implements SQLLib.Serv.Init.IWinServFunctions

    ''' <summary>
    ''' Helper that keeps a cancel-report maker for each cancel-type row passed to its Init and
    ''' sends them on its own timing; it is created here and shares this instance's clock.
    ''' </summary>
    Protected _Devreports As Devreportshandler
    Private _FREventDeleter As FREventDeleter
    Protected _ReportSender As ReportSender
    ''' <summary>
    ''' Active schedules; InitFunctions replaces the whole list on each call. It is Nothing until
    ''' InitFunctions first runs, and both ResetToStart and WorkerFunction enumerate it.
    ''' </summary>
    Private _RinfoList As List(Of IReportInfo)

    Private _dtnow As Date = GPI.Dates.Standard.EMPTYDATE

    Private _bCReateStartUpREports As Boolean = False

    ''' <summary>
    ''' Counter that RefreshFilterandMessagefiller uses so the filter reload happens only on some of
    ''' its calls rather than on every one.
    ''' </summary>
    Private _resetCount As Integer = 0
    ''' <summary>
    ''' When False, sendemail still builds attachments but never hands the message to the SMTP
    ''' sender, and SendDueReport leaves the schedule due without spending a retry attempt.
    ''' </summary>
    Public BSENDEMAIL As Boolean = True

    ''' <summary>
    ''' Optional clock. When it is set, Getdate returns its date instead of Now, so the worker loop,
    ''' the cancel handler and the event deleter all run against the substituted time.
    ''' </summary>
    Public Property DateGetter As CR.General.IDateGetter
    ''' <summary>
    ''' Each constructor call overwrites this with the newest instance; ReportSender.GetRIRInit
    ''' reads the current date through it, so an instance must exist before any row is converted.
    ''' </summary>
    Public Shared RS As ReportServiceFunctions
    Public UsingSim As Boolean

    Private _CompReportSender As CompReportSender

    Public Sub resetDate()
    End Sub
    Public Sub SetSimDate(dtnow As DateTime)
    End Sub
    Public Function Getdate() As Date
        ' With no DateGetter the system clock is used.
        If DateGetter Is Nothing Then Return Now
        Return DateGetter.GetDate

    End Function

    Public Sub New()
        ' Published before the helpers are created, so any GetRIRInit call made afterwards finds
        ' this instance's clock.
        RS = Me
        ' Every DebugWrite call in this class goes through ?., so a Nothing Writer only suppresses
        ' debug output.
        Writer = NMApp.Debugging.ReportServiceDebugger.This
        _Devreports = New Devreportshandler(Me)
        _ReportSender = New ReportSender(Me)
        _CompReportSender = New CompReportSender(Me)
        _FREventDeleter = New FREventDeleter(Me)
    End Sub
    ''' <summary>
    ''' Set True by StartwithStartupREports and reset to False at the end of every WorkerFunction
    ''' pass, so it stays True for at most one tick.
    ''' </summary>
    Public Property CreateStartUpReports As Boolean
        Get
            Return _bCReateStartUpREports
        End Get
        Set(bval As Boolean)
            _bCReateStartUpREports = bval
        End Set
    End Property

    Public Property IsStarting As Boolean Implements SQLLib.Serv.Init.IWinServFunctions.IsStarting

    Private Event IWinServFunctions_OnStop() Implements SQLLib.Serv.Init.IWinServFunctions.OnStop


    ''' <summary>
    ''' Clears LastReportDate on every loaded schedule and saves only that column. Souldsend
    ''' requires LastReportDate to be earlier than the period end, so after this every schedule
    ''' whose current period has already ended becomes due on the next tick.
    ''' </summary>
    Public Sub ResetToStart()
        For Each ri In _RinfoList
            ri.RI.LastReportDate = GPI.Dates.Standard.EMPTYDATE
            DAL.OBJ.ReportInfo.DB.SaveObjectOneProperty(ri.RI, DAL.OBJ.ReportInfo.Prop.LastReportDate)
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the schedule list from the database and writes a summary log of active and
    ''' unsupported schedules. The service host calls it at startup, and WorkerFunction calls it
    ''' again whenever ShouldRefresh is true. Retry bookkeeping in ReportSender is keyed by database
    ''' id, so rebuilding the list does not reset pending retries.
    ''' </summary>
    Public Sub InitFunctions() Implements SQLLib.Serv.Init.IWinServFunctions.InitFunctions

        Logging.ReportLog.Info("Loading scheduled reports",
            "Reloading the scheduled-report list from the database (happens at startup and every " _
            & RefreshMinutes.ToString() & " minutes).",
            {"Email", "Scheduled"})

        ' Rows are loaded as RILogic. sendemail casts rir.RI to RILogic for calibration-detail
        ' reports, and that cast depends on this type.
        Dim lst As List(Of OverrideObjects.RILogic) = DAL.OBJ.ReportInfo.DB.GetReportInfosandParents(Of OverrideObjects.RILogic)()
        _RinfoList = New List(Of IReportInfo)
        Dim ri As IReportInfo


        Dim listLog As New Text.StringBuilder()
        Dim listNotHandled As New Text.StringBuilder()
        Dim notHandledCount As Integer = 0

        For Each dbRir In lst
            ' GetRIRInit returns Nothing for report types it has no case for. Those rows are
            ' counted and listed rather than scheduled, so they are never sent.
            ri = _ReportSender.GetRIRInit(dbRir)
            If ri IsNot Nothing Then
                _RinfoList.Add(ri)
                ' The schedule has already been added at this point, so a failure while formatting
                ' its log line (for example, SE not being an IStartEndDT) only drops that line.
                Try
                    listLog.AppendLine(Logging.ReportLog.Describe(dbRir) _
                        & " - every " & dbRir.ReportPeriod.ToString() _
                        & ", next period ends " & NMApp.Formatting.DateFMT.DateandTime(CType(ri.SE, GPI.ReportDates.IStartEndDT).ReportEnd) _
                        & ", last reported " & NMApp.Formatting.DateFMT.DateandTime(dbRir.LastReportDate))
                Catch
                End Try
            Else
                Writer?.DebugWrite("report type not handled " & dbRir.ReportType.ToString())
                notHandledCount += 1
                Try
                    listNotHandled.AppendLine(Logging.ReportLog.Describe(dbRir))
                Catch
                End Try
            End If
        Next
        ' Example: 12 rows, 2 of them unsupported, give the headline "Scheduled reports loaded: 10
        ' (2 not handled)" and add a NOT HANDLED section to the detail.
        Logging.ReportLog.Info(
            "Scheduled reports loaded: " & _RinfoList.Count.ToString() _
            & If(notHandledCount > 0, " (" & notHandledCount.ToString() & " not handled)", ""),
            "Active schedules:" & vbCrLf & listLog.ToString() _
            & If(notHandledCount > 0, vbCrLf & "NOT HANDLED (no builder for this report type - these will never send):" & vbCrLf & listNotHandled.ToString(), ""),
            {"Email", "Scheduled"})
        ' Unsupported rows are raised again at warning level, so they appear even where info-level
        ' entries are filtered out.
        If notHandledCount > 0 Then
            Logging.ReportLog.Warn(notHandledCount.ToString() & " scheduled report(s) have no handler and will never send",
                listNotHandled.ToString(), {"Email", "Scheduled"})
        End If


        ' Reads the shared DataBuilder instance, which CompReportSender later uses to look up
        ' recipients for incident reports.
        Dim rdefaultfill As DevReportStuff.ReportMakers.CompIncidentReportmaker.DataBuilder = DevReportStuff.ReportMakers.CompIncidentReportmaker.DataBuilder.Inst
        Writer?.DebugWrite("loading Message Filters")
        ' Message filters are loaded with False here, while the periodic path in
        ' RefreshFilterandMessagefiller passes True.
        DataSourceBuilding.MessageDataDirectFiller.Inst.Load(False)

    End Sub
    ''' <summary>
    ''' Starts the worker thread through the base class and always returns True, whatever happens on
    ''' that thread afterwards.
    ''' </summary>
    Public Function ConnectFunctions() As Boolean Implements SQLLib.Serv.Init.IWinServFunctions.ConnectFunctions
        Me.start()
        Return True
    End Function

    Public Sub StartupComplete() Implements SQLLib.Serv.Init.IWinServFunctions.StartupComplete

    End Sub
    ''' <summary>
    ''' The interface OnStop event is raised before the base stop logic runs, so its subscribers
    ''' hear of the stop first.
    ''' </summary>
    Protected Overrides Sub OnStop()
        RaiseEvent IWinServFunctions_OnStop()
        MyBase.OnStop()
    End Sub
    ''' <summary>
    ''' Sets the startup flag before starting the thread, so the first WorkerFunction pass sees it
    ''' as True.
    ''' </summary>
    Public Function StartwithStartupREports()
        CreateStartUpReports = True
        Me.ConnectFunctions()
    End Function
    Protected Overrides ReadOnly Property ReadTimeMS As Integer
        Get
            Return 500
        End Get
    End Property

    ''' <summary>
    ''' This value is also quoted in the InitFunctions log text, so that message always states the
    ''' interval returned here.
    ''' </summary>
    Public Overrides ReadOnly Property RefreshMinutes As Integer
        Get
            Return 15
        End Get
    End Property
    Protected Overrides Sub OnStart()


    End Sub
    ''' <summary>
    ''' Queries the database itself and converts each row through GetRIRInit. Rows with unsupported
    ''' types are appended to lstNothandled, which must therefore be non-Nothing.
    ''' </summary>
    Private Function Getrirlst(lstrir As List(Of DAL.OBJ.ReportInfo), lstNothandled As List(Of DAL.OBJ.ReportInfo)) As List(Of IReportInfo)
        Dim rlist As New List(Of IReportInfo)
        Dim ri As IReportInfo
        For Each dbRir In DAL.OBJ.ReportInfo.DB.GetReportInfosandParents
            ri = _ReportSender.GetRIRInit(dbRir)
            If ri IsNot Nothing Then
                rlist.Add(ri)
            Else
                lstNothandled.Add(dbRir)
                Writer?.DebugWrite("report type not handled " & dbRir.ReportType.ToString())
            End If
        Next
        Return rlist
    End Function
    ''' <summary>
    ''' Reloads message filters and refreshes the new report builder on every third call. Trace from
    ''' 0: call 1 sets the counter to 1, call 2 sets it to 2, call 3 finds 2 (even and above zero),
    ''' resets to 0 and reloads, then the cycle repeats.
    ''' </summary>
    Private Sub RefreshFilterandMessagefiller()

        If _resetCount Mod 2 = 0 Then
            If _resetCount > 0 Then
                _resetCount = 0
                Writer?.DebugWrite("Refreshing Message Filters")

                DataSourceBuilding.MessageDataDirectFiller.Inst.Load(True)

                WelneRia.NewStuff.NewReportBuilder.Inst.RefreshAll()
            Else
                _resetCount += 1
            End If
        Else
            _resetCount += 1

        End If


    End Sub
    ''' <summary>
    ''' Builds a cancel report for the last completed period. It sets the scheduled dates from the
    ''' row and dtnow and steps back one period; if that period still ends after dtnow, it steps
    ''' back once more so the report never covers a period that has not finished. Errors come back
    ''' through serr.
    ''' </summary>
    Private Sub SendCloseReport(ri As DAL.OBJ.ReportInfo, dtnow As Date, ByRef serr As String)

        Dim rm As New DevReportStuff.ReportMakers.CancelDataReportMaker(ri)
        rm.SetBothTypesofScheduledDates(ri, dtnow)
        rm.retardDates(ri.ReportPeriod)

        If rm.ReportPeriods.ReportEnd > dtnow Then
            rm.retardDates(ri.ReportPeriod)
        End If
        rm.BuildEmailSend(ri.GetEmailusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)


    End Sub
    ''' <summary>
    ''' One worker tick. It reloads schedules if they are stale, sends each due schedule, then
    ''' processes queued incident reports and old image events, in that order.
    ''' </summary>
    Protected Overrides Sub WorkerFunction()
        If ShouldRefresh() Then

            InitFunctions()

        End If
        ' The time is read once, so every schedule in this tick is compared against the same
        ' moment.
        Dim dtnow As Date = Getdate()
        Dim serr As String = ""
        For Each ri In _RinfoList
            ' Each schedule has its own Try, so an exception in one report is logged and the loop
            ' moves on to the rest.
            Try

                If _ReportSender.Souldsend(ri, dtnow) Then
                    ' This must run before SendDueReport, because a send calls AfterSend, which
                    ' moves LastReportDate and SE forward and would hide the gap.
                    _ReportSender.LogSkippedPeriods(ri)
                    ' The return value is not needed here. A failed send leaves the schedule due,
                    ' and Souldsend holds it back until the retry time passes. SendDueReport
                    ' clears serr on entry, so reusing it across reports is harmless.
                    _ReportSender.SendDueReport(ri, dtnow, serr)
                End If
            Catch ex As Exception
                Writer?.DebugWrite("report send failed " & ri.RI.ReportName & " " & ex.Message)
                NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Failure, "Email", "Scheduled report tick failed: " & ri.RI.ReportName, {"Email", "Report", "Scheduled"}, ex.ToString)
            End Try
        Next
        CreateStartUpReports = False
        ' Records when this tick's report pass ended, read through the same clock as dtnow.
        _lastsimdate = Getdate()
        ' Queued incident reports and event cleanup run on this worker thread after the scheduled
        ' reports, on every tick.
        _CompReportSender.RunOnmmainThread()
        _FREventDeleter.Rundelete()
    End Sub
    Private _lastsimdate As Date
    ''' <summary>
    ''' Sends one copy of a schedule now, for its most recent completed period, without changing
    ''' LastReportDate or retry counters. Cancel and calibration-detail types are built directly by
    ''' their report makers. Other types are converted through GetRiFromtype and sent through
    ''' sendemail, which honours BSENDEMAIL. The Boolean result means serr came back empty.
    ''' </summary>
    Public Overridable Function SendTestEmail(ri As DAL.OBJ.ReportInfo, ByRef serr As String) As Boolean
        serr = ""
        Dim ccr As DevReportStuff.ReportMakers.CancelDataReportMaker
        Dim rill As OverrideObjects.RILogic
        Dim rm As DevReportStuff.ReportMakers.CalDetailsReportMaker

        Select Case ri.ReportType
            Case NMApp.Reports.ReportTypes.CancelReport
                ccr = New DevReportStuff.ReportMakers.CancelDataReportMaker(ri)
                ' Test sends use the system clock Now rather than Getdate.
                ccr.SetBothTypesofScheduledDates(ri, Now)
                ccr.retardDates(ri.ReportPeriod)
                ' Same rule as SendCloseReport: if the period still ends after the current time,
                ' step back once more so a finished period is sent.
                If ccr.ReportPeriods.ReportEnd > Now Then
                    ccr.retardDates(ri.ReportPeriod)
                End If
                ccr.BuildEmailSend(ri.GetEmailusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)

                Return serr = ""
            Case NMApp.Reports.ReportTypes.CalibReportDetail
                rill = New OverrideObjects.RILogic
                ' The row is copied into an RILogic because CalDetailsReportMaker takes that type.
                ri.DBCopymeToTarget(rill)
                rm = New DevReportStuff.ReportMakers.CalDetailsReportMaker(rill)
                rm.SetBothTypesofScheduledDates(ri, Now)
                rm.retardDates(ri.ReportPeriod)
                If rm.ReportPeriods.ReportEnd > Now Then
                    rm.retardDates(ri.ReportPeriod)
                End If
                rm.BuildEmailSend(ri.GetEmailusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)

                Return serr = ""
        End Select
        ' Cancel and calibration-detail types have already returned above, so only the remaining
        ' mapped types reach this point.
        Dim rir As IReportInfo = GetRiFromtype(ri)
        If rir Is Nothing Then
            serr = "This report type cannot be test-sent: " & ri.ReportType.ToString
            Return False
        End If
        rir.SE.AdvanceDatesByPeriod(ri.ReportPeriod)


        ' Logs the period that will be sent, after the advance.
        Writer?.DebugWrite("Date of report " & rir.SE.GetDateString)

        Return _ReportSender.sendemail(rir, serr)

    End Function
    ''' <summary>
    ''' Maps a row to its IReportInfo in the same way as GetRIRInit, but initialises SE only for
    ''' cancel reports, from LastReportDate. It returns Nothing for CalibReportDetail and unknown
    ''' types, and SendTestEmail turns that into an error message.
    ''' </summary>
    Private Function GetRiFromtype(ri As DAL.OBJ.ReportInfo) As IReportInfo
        Select Case ri.ReportType
            Case NMApp.Reports.ReportTypes.SensorReportNew
                Return New WelneRia.NewStuff.SensorReportInfo(ri)
            Case NMApp.Reports.ReportTypes.CountMeReportNew
                Return New WelneRia.NewStuff.CountmeReportInfo(ri)
            Case NMApp.Reports.ReportTypes.CMDReportNew
                Return New WelneRia.NewStuff.CMDReportInfo(ri)
            Case NMApp.Reports.ReportTypes.CModuleReport, NMApp.Reports.ReportTypes.CellReport, NMApp.Reports.ReportTypes.SensorReport, NMApp.Reports.ReportTypes.CountMeReport
                Return New ReportInfoRI(ri)
            Case NMApp.Reports.ReportTypes.CModuleNetReport, NMApp.Reports.ReportTypes.SensorNetReport, NMApp.Reports.ReportTypes.CountMeNetReport
                Return New ReportInfoRI(ri)
            Case NMApp.Reports.ReportTypes.CancelReport
                Dim rir As New ReportInfoRI(ri)
                rir.SE.Initfrom(ri, ri.LastReportDate)
                Return rir
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Chooses the attachment builder for a report type. Cancel and calibration-detail types get
    ''' Nothing, which sendemail takes as the cue to use their report makers; any other unmapped
    ''' type makes sendemail fail with "report builder not found".
    ''' </summary>
    Public Function GetReportbuilder(rir As IReportInfo) As NewStuff.IReportBuilder
        Select Case rir.ReportType
            Case NMApp.Reports.ReportTypes.SensorReportNew, NMApp.Reports.ReportTypes.CountMeReportNew, NMApp.Reports.ReportTypes.CMDReportNew
                Return NewStuff.NewReportBuilder.Inst
            Case NMApp.Reports.ReportTypes.CModuleReport, NMApp.Reports.ReportTypes.CellReport, NMApp.Reports.ReportTypes.SensorReport, NMApp.Reports.ReportTypes.CountMeReport
                Return ReportBuilder.Inst
            Case NMApp.Reports.ReportTypes.CModuleNetReport, NMApp.Reports.ReportTypes.SensorNetReport, NMApp.Reports.ReportTypes.CountMeNetReport
                Return ReportBuilder.Inst
            Case Else
                Return Nothing
        End Select

    End Function

    Public Overrides Sub StopMe() Implements SQLLib.Serv.Init.IWinServFunctions.StopMe
        MyBase.StopMe()

    End Sub
    Public ReadOnly Property isConnectedorRunning As Boolean Implements SQLLib.Serv.Init.IWinServFunctions.isConnectedorRunning
        Get
            ' Reports the base thread's running state, so the service host sees the worker as
            ' connected while the thread runs.
            Return MyBase.IsRunning
        End Get
    End Property

    Public Property WinServiceInit As SQLLib.Serv.Init.WinServiceInit Implements SQLLib.Serv.Init.IWinServFunctions.WinServiceInit


    Protected Overrides ReadOnly Property Name As String
        Get
            Return "Report Service"
        End Get
    End Property
    ''' <summary>
    ''' Keeps one CancelDataReportMaker for each cancel-type row passed to Init and, on each
    ''' OnworkerThread call, emails those whose current period has ended. Rows of other types are
    ''' ignored.
    ''' </summary>
    Public Class Devreportshandler

        Private _parent As ReportServiceFunctions
        Private _lstRmaker As New List(Of DevReportStuff.ReportMakers.IReportInfoHolder)
        Public Sub New(parent As ReportServiceFunctions)
            _parent = parent
        End Sub
        Public Sub Init(lst As List(Of DAL.OBJ.ReportInfo))
            ' The list is cleared first, so a repeated Init replaces the makers instead of adding
            ' duplicates.
            _lstRmaker.Clear()

            For Each rinfo In lst
                Select Case rinfo.ReportType
                    Case NMApp.Reports.ReportTypes.CancelReport
                        _lstRmaker.Add(New DevReportStuff.ReportMakers.CancelDataReportMaker(rinfo))
                    Case Else

                End Select
            Next

        End Sub
        ''' <summary>
        ''' Sends each held cancel report whose scheduled period has ended, measured from the row's
        ''' LastReportDate, and then saves the send time.
        ''' </summary>
        Friend Sub OnworkerThread()

            Dim dtnow As Date = _parent.Getdate()

            For Each rimaker In _lstRmaker
                Dim ri As DAL.OBJ.ReportInfo = rimaker.Rir
                Dim lastrepdt As Date
                ' A schedule that has never run is anchored at the current time, so it starts
                ' counting its first period now instead of sending a backlog. This value is kept
                ' only in memory until a send saves it.
                If ri.LastReportDate = GPI.Dates.Standard.EMPTYDATE Then
                    lastrepdt = dtnow
                    ri.LastReportDate = dtnow

                Else
                    lastrepdt = ri.LastReportDate
                End If

                ' Weekly schedules are positioned by day of week and time of day; all other
                ' periods use the period length and the row's notional date.
                If rimaker.Rir.ReportPeriod <> DevReportSettings.ReportPeriods.Weekly Then
                    rimaker.ReportMakerBase.SetCurrentScheduledDates(lastrepdt, ri.ReportPeriod, ri.GetNotionalDate)
                Else
                    rimaker.ReportMakerBase.SetCurrentWeeklyScheduledDates(lastrepdt, ri.DayOfWeek, ri.TimeofDay.TimeOfDay)
                End If

                ' Strictly after the period end, so a tick that lands exactly on ReportEnd does
                ' not send yet.
                If dtnow > rimaker.ReportMakerBase.ReportPeriods.ReportEnd Then

                    Dim serr As String = ""
                    rimaker.ReportMaker.BuildEmailSend(rimaker.Rir.GetEmailusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)
                    ' The actual send time is stored here, not the period end, and only that
                    ' column is saved.
                    ri.LastReportDate = dtnow
                    ri.SaveOneProperty(DAL.OBJ.ReportInfo.Prop.LastReportDate)

                End If
            Next

        End Sub
    End Class


    ''' <summary>
    ''' Removes image files and their database rows for events returned by GetAftertwodays with the
    ''' label it is given, at most once per ten-minute window of the parent's clock.
    ''' </summary>
    Public Class FREventDeleter
        Private _parent As ReportServiceFunctions
        ''' <summary>
        ''' The initial value lies far in the past, so the first Rundelete call always runs.
        ''' </summary>
        Private _lastdate As Date = New Date(1900, 1, 1)
        Private _reg As NMApp.Registry

        Public Sub New(parent As ReportServiceFunctions)
            _parent = parent
            _reg = NMApp.Registry.Inst
        End Sub
        Public Sub Rundelete()
            Dim dtnow As Date = _parent.Getdate
            ' Example: last run at 10:00. A call at 10:09 compares 10:00 with 09:59 and skips,
            ' while a call at 10:11 compares 10:00 with 10:01 and runs.
            If _lastdate < dtnow.AddMinutes(-10) Then
                _lastdate = dtnow
                Dim dic As Dictionary(Of Object, DAL.OBJ.FREvent) = DAL.OBJ.FREvent.DB.GetAftertwodays(Of DAL.OBJ.FREvent)(dtnow, "Stranger Detected")
                Dim simage As String
                For Each fr In dic.Values
                    simage = fr.ImageWindowspath(_reg.FacialRecImagePath)

                    ' The row is deleted even when its file is missing, so missing images do not
                    ' keep the event in the result every time.
                    If IO.File.Exists(simage) Then

                        ' The file is deleted before the row. If File.Delete throws, the row
                        ' delete is skipped and the event comes back on a later run.
                        Try
                            IO.File.Delete(simage)
                            DAL.OBJ.FREvent.DB.Delete(fr)
                        Catch ex As Exception
                            _parent.SendEX("FREventDeleter.Rundelete", ex)
                        End Try
                    Else
                        _parent.Send("FREventDeleter.Rundelete file not found " & simage)
                        DAL.OBJ.FREvent.DB.Delete(fr)
                    End If

                Next
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Works through the queued CompIncRptSent rows. For each one it builds the incident report,
    ''' emails the users registered for its event type and then deletes the queue row, whether the
    ''' email went out, had no users or found no data.
    ''' </summary>
    Private Class CompReportSender
        Public ISTEST As Boolean = False
        Private _parent As ReportServiceFunctions
        Friend Sub New(parent As ReportServiceFunctions)
            _parent = parent
        End Sub

        Friend Sub RunOnmmainThread()
            Dim dic As Dictionary(Of Object, DAL.OBJ.CompIncRptSent) = DAL.OBJ.CompIncRptSent.DB.Getbycompid(Of DAL.OBJ.CompIncRptSent)()
            Dim rpt As DevReportStuff.ReportMakers.CompIncidentReportmaker
            For Each crs In dic.Values
                ' The service instance is passed in so the report maker can use the parent's Send
                ' for messages.
                rpt = New DevReportStuff.ReportMakers.CompIncidentReportmaker(crs.CompIncindent_ID, _parent)
                rpt.Init()
                ' compL is Nothing when no incident data was found for the queued id.
                If rpt.compL IsNot Nothing Then
                    Dim lstusrs As List(Of DAL.OBJ.NMUser) = DevReportStuff.ReportMakers.CompIncidentReportmaker.DataBuilder.Inst.Getusers(rpt.compL.EventType)
                    If lstusrs.Count > 0 Then
                        Dim serr As String = ""
                        rpt.BuildEmailSend(lstusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)
                    Else
                        _parent.Send("No users for Report " & rpt.compL.EventTypeString)
                    End If

                Else
                    _parent.Send("No data for id " & crs.CompIncindent_ID)
                End If
                ' In test mode rows are kept and each one is followed by a 25-second pause, so the
                ' same queue is processed again on the next tick.
                If ISTEST = False Then
                    DAL.OBJ.CompIncRptSent.DB.Delete(crs)
                Else
                    Threading.Thread.Sleep(25000)
                End If
            Next

        End Sub

    End Class
    ''' <summary>
    ''' Decides whether a schedule is due, sends it, and tracks failures, retry times and schedule
    ''' advancement. SendDueReport is the entry point WorkerFunction uses, and sendemail is shared
    ''' with SendTestEmail.
    ''' </summary>
    Public Class ReportSender

        Protected _parent As ReportServiceFunctions

        ' after MaxSendAttempts failed sends (each RetryDelayMinutes apart) a scheduled report's schedule
        ' is advanced anyway so later reports can still be sent.
        Friend Const MaxSendAttempts As Integer = 5
        Friend Const RetryDelayMinutes As Integer = 5
        ''' <summary>
        ''' Earliest time a failed report may be tried again, keyed by database id, so entries
        ''' survive InitFunctions rebuilding the schedule list.
        ''' </summary>
        Private ReadOnly _retryAfter As New Generic.Dictionary(Of Integer, Date)
        ''' <summary>
        ''' Failed attempts so far for each database id. An entry is removed on success or when the
        ''' attempt cap is reached.
        ''' </summary>
        Private ReadOnly _failCount As New Generic.Dictionary(Of Integer, Integer)

        Public Sub New(parent As ReportServiceFunctions)
            _parent = parent
        End Sub
        ''' <summary>
        ''' Wraps a row in the IReportInfo type that suits its report type and initialises its
        ''' period from RS.Getdate. It returns Nothing for unsupported types, and InitFunctions
        ''' relies on that to list them.
        ''' </summary>
        Public Overridable Function GetRIRInit(ri As DAL.OBJ.ReportInfo) As IReportInfo
            Dim rirr As IReportInfo
            Select Case ri.ReportType
                Case NMApp.Reports.ReportTypes.SensorReportNew
                    rirr = New NewStuff.SensorReportInfo(ri)
                Case NMApp.Reports.ReportTypes.CountMeReportNew
                    rirr = New NewStuff.CountmeReportInfo(ri)
                Case NMApp.Reports.ReportTypes.CMDReportNew
                    rirr = New NewStuff.CMDReportInfo(ri)
                Case NMApp.Reports.ReportTypes.CModuleReport, NMApp.Reports.ReportTypes.CellReport, NMApp.Reports.ReportTypes.SensorReport, NMApp.Reports.ReportTypes.CountMeReport
                    rirr = New ReportInfoRI(ri)
                Case NMApp.Reports.ReportTypes.CModuleNetReport, NMApp.Reports.ReportTypes.SensorNetReport, NMApp.Reports.ReportTypes.CountMeNetReport
                    rirr = New ReportInfoRI(ri)
                Case NMApp.Reports.ReportTypes.CancelReport
                    rirr = New ReportInfoRI(ri)
                Case NMApp.Reports.ReportTypes.CalibReportDetail
                    rirr = New ReportInfoRI(ri)
                Case Else
                    Return Nothing
            End Select
            rirr.SE.Initfrom(ri, ReportServiceFunctions.RS.Getdate)
            Return rirr
        End Function
        ' stable key for the retry bookkeeping - the report's database id.
        Private Shared Function KeyOf(iRinfo As IReportInfo) As Integer
            Try
                ' The row must be a SqlObject whose PrimaryKey converts to Integer; if it does
                ' not, the Catch returns 0.
                Return CType(CType(iRinfo.RI, SQLLib.SqlObject).PrimaryKey, Integer)
            Catch
                Return 0
            End Try
        End Function
        ' true if a send of this report failed recently and we are still inside the retry wait.
        Private Function IsWaitingToRetry(iRinfo As IReportInfo, dtcurrent As Date) As Boolean
            Dim retryAt As Date
            If _retryAfter.TryGetValue(KeyOf(iRinfo), retryAt) Then
                ' The comparison is strict. A failure at 10:00 sets a retry time of 10:05, so a
                ' tick at 10:04 still waits and a tick at 10:05 tries again. With no entry, the
                ' report is not waiting.
                Return dtcurrent < retryAt
            End If
            Return False
        End Function
        ' record one failed send. returns True when the report has used up MaxSendAttempts attempts
        ' and should be given up on (its schedule then advances so later reports still run).
        Private Function RecordFailure(iRinfo As IReportInfo, dtcurrent As Date) As Boolean
            ' Trace with the cap of 5: failures 1 to 4 each store a retry time five minutes later,
            ' and failure 5 removes both entries, resets BFailCount and returns True. BFailCount
            ' mirrors the count so the schedule object exposes it.
            Dim k As Integer = KeyOf(iRinfo)
            Dim n As Integer = 0
            _failCount.TryGetValue(k, n)
            n += 1
            _failCount(k) = n
            iRinfo.BFailCount = n
            If n >= MaxSendAttempts Then
                _failCount.Remove(k)
                _retryAfter.Remove(k)
                iRinfo.BFailCount = 0
                Return True
            End If
            _retryAfter(k) = dtcurrent.AddMinutes(RetryDelayMinutes)
            Return False
        End Function
        ''' <summary>
        ''' Called from AfterSend, so both a successful send and a give-up start the next period
        ''' with a clean count.
        ''' </summary>
        Private Sub ClearFailures(iRinfo As IReportInfo)
            Dim k As Integer = KeyOf(iRinfo)
            _failCount.Remove(k)
            _retryAfter.Remove(k)
            iRinfo.BFailCount = 0
        End Sub
        ' send attempts used so far for the report (0 = not tried yet).
        Friend ReadOnly Property AttemptsSoFar(iRinfo As IReportInfo) As Integer
            Get
                Dim n As Integer = 0
                _failCount.TryGetValue(KeyOf(iRinfo), n)
                Return n
            End Get
        End Property
        Public Function Souldsend(iRinfo As IReportInfo, dtcurrent As Date) As Boolean
            ' Due only when three things hold: the period has ended, it has not yet been reported
            ' (LastReportDate before its end), and no retry wait is pending. Example: period end
            ' 09:00, time 09:00:30, LastReportDate 08:00 gives due; after AfterSend,
            ' LastReportDate becomes 09:00 and the schedule is not due again until the advanced
            ' period ends.
            If iRinfo.SE.ReportEnd < dtcurrent Then
                If iRinfo.RI.LastReportDate < iRinfo.SE.ReportEnd Then
                    Return Not IsWaitingToRetry(iRinfo, dtcurrent)
                End If
            End If
            Return False
        End Function
        ''' <summary>
        ''' Marks the current period as reported and moves the schedule to the next period.
        ''' LastReportDate is set before the advance because it must take the end of the period just
        ''' handled; only that column is saved.
        ''' </summary>
        Friend Sub AfterSend(iRinfo As IReportInfo, dtcurrent As Date)
            With iRinfo.RI
                .LastReportDate = iRinfo.SE.ReportEnd
                iRinfo.SE.AdvanceDatesByPeriod(.ReportPeriod)
                .SaveOneProperty(DAL.OBJ.ReportInfo.Prop.LastReportDate)
            End With
            ClearFailures(iRinfo)
        End Sub
        ' one report's send. returns True if the run is done with it - i.e. it was sent OK or has been
        ' given up on. returns False when a send failed and a retry will happen on a later tick.
        Friend Function SendDueReport(rir As IReportInfo, dtcurrent As Date, ByRef serr As String) As Boolean
            ' Three outcomes: sent (schedule advanced, True), emailing off or a failure with
            ' retries left (schedule unchanged, False), or the attempt cap reached (schedule
            ' advanced anyway, True).
            serr = ""
            Dim ec As String() = {"Email", "Scheduled"}
            Dim sw As Stopwatch = Stopwatch.StartNew()
            Dim nRecipients As Integer = 0
            ' Recipients are described once and reused in the due and complete log entries;
            ' nRecipients is filled through the ByRef argument.
            Dim recipients As String = Logging.ReportLog.DescribeRecipients(rir.RI, nRecipients)
            ' about to send this due report - say exactly which one (and its recipients) in the log.
            Logging.ReportLog.Info(
                "Scheduled report is DUE: " & Logging.ReportLog.Describe(rir.RI),
                "Period: " & Logging.ReportLog.DescribePeriod(rir.SE) & vbCrLf _
                & "Attempt: " & (AttemptsSoFar(rir) + 1).ToString() & " of " & MaxSendAttempts.ToString() & vbCrLf _
                & "Recipients (" & nRecipients.ToString() & "): " & recipients & vbCrLf _
                & "Emailing enabled: " & _parent.BSENDEMAIL.ToString(), ec)
            ' Zero recipients only produces a warning, and the send still goes ahead.
            If nRecipients = 0 Then
                Logging.ReportLog.Warn("Scheduled report has NO RECIPIENTS: " & Logging.ReportLog.Describe(rir.RI),
                    "The report will be built and 'sent' but nobody is configured to receive it. Add recipients on the report's schedule.", ec)
            End If
            Dim sent As Boolean
            Try
                ' An exception is turned into an ordinary failure with its message in serr, so it
                ' counts toward the attempt cap like any other failed send.
                sent = sendemail(rir, serr)
            Catch ex As Exception
                sent = False
                serr = ex.Message
                Logging.ReportLog.Failure("Scheduled report THREW while building/sending: " & Logging.ReportLog.Describe(rir.RI), ex, ec)
                LogScheduledEmail(rir, False, "Report build/send threw: " & ex.Message)
            End Try
            sw.Stop()
            If sent Then
                Logging.ReportLog.Info(
                    "Scheduled report COMPLETE: " & Logging.ReportLog.Describe(rir.RI) & " (" & sw.ElapsedMilliseconds & " ms)",
                    "Period sent: " & Logging.ReportLog.DescribePeriod(rir.SE) & vbCrLf _
                    & "Recipients (" & nRecipients.ToString() & "): " & recipients & vbCrLf _
                    & "Schedule advanced; LastReportDate set to the end of the period just sent.", ec)
                AfterSend(rir, dtcurrent)
                Return True
            End If
            ' not sent. if emailing is OFF we leave it untouched and do NOT burn a retry.
            If Not _parent.BSENDEMAIL Then
                Logging.ReportLog.Warn("Scheduled report NOT sent - emailing is switched off: " & Logging.ReportLog.Describe(rir.RI),
                    "BSENDEMAIL is False, so no email was sent and the schedule was NOT advanced. This report stays due and will be retried.", ec)
                Return False
            End If
            ' This point is reached only when emailing is on, so only real send failures use up
            ' attempts.
            Dim givenUp As Boolean = RecordFailure(rir, dtcurrent)
            If givenUp Then
                LogGiveUp(rir, serr)
                ' After a give-up, LastReportDate takes the end of the unsent period, so Souldsend
                ' stops treating it as due and the next period can run.
                AfterSend(rir, dtcurrent)
                Return True
            End If
            Logging.ReportLog.Warn("Scheduled report FAILED - will retry: " & Logging.ReportLog.Describe(rir.RI),
                "Error: " & serr & vbCrLf _
                & "Attempt " & AttemptsSoFar(rir).ToString() & " of " & MaxSendAttempts.ToString() & vbCrLf _
                & "Next attempt after: " & NMApp.Formatting.DateFMT.DateandTime(dtcurrent.AddMinutes(RetryDelayMinutes)) & vbCrLf _
                & "The schedule has NOT been advanced, so this period is still owed.", ec)
            Return False
        End Function
        ' report builder & send logic
        Friend Overridable Function sendemail(rir As IReportInfo, ByRef serr As String) As Boolean
            ' Two paths. Types that have a builder get their attachments from it and are sent
            ' through the email creator. Cancel and calibration-detail types are built and sent by
            ' their report makers. Success is returned, and serr holds the reason for a failure.
            Dim mess As New WelneRia.Messaging.ReportSeviceMessage(rir.RI)
            Dim rb As NewStuff.IReportBuilder = _parent.GetReportbuilder(rir)
            Dim attachments As List(Of GPI.Email.IAttachmentCreator)

            If rb Is Nothing Then
                If rir.ReportType = NMApp.Reports.ReportTypes.CancelReport OrElse rir.ReportType = NMApp.Reports.ReportTypes.CalibReportDetail Then
                    ' For the report-maker path the emailing switch is checked before anything is
                    ' built, so nothing is produced in test mode.
                    If Not _parent.BSENDEMAIL Then
                        _parent.Writer?.DebugWrite("not sending email " & rir.RI.ReportName & " " & rir.SE.GetDateString)
                        serr = "Email not sent in Test Mode"
                        Return False
                    Else
                        serr = ""

                        If rir.ReportType = NMApp.Reports.ReportTypes.CancelReport Then
                            Dim ccr As New DevReportStuff.ReportMakers.CancelDataReportMaker(rir.RI)
                            ' The maker takes the schedule's current period instead of working out
                            ' its own dates, so it sends exactly the period Souldsend judged due.
                            ccr.ReportPeriods = rir.SE
                            ccr.BuildEmailSend(rir.RI.GetEmailusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)
                        Else
                            ' This cast requires rir.RI to be an RILogic.
                            Dim rm As New DevReportStuff.ReportMakers.CalDetailsReportMaker(CType(rir.RI, OverrideObjects.RILogic))
                            rm.ReportPeriods = rir.SE
                            rm.BuildEmailSend(rir.RI.GetEmailusrs, EmailReportLogic.Messaging.NMEmailBuilder.Inst, serr)
                        End If
                        ' Report makers signal failure only through serr, so an empty serr means
                        ' sent.
                        Dim sent As Boolean = serr = ""
                        If sent Then _parent.Writer?.DebugWrite("Message sent")
                        LogScheduledEmail(rir, sent, serr)
                        Return sent
                    End If
                End If
                ' Reached for any type that has no builder and is neither cancel nor calibration
                ' detail.
                serr = "report builder not found " & rir.ReportType.ToString
                _parent.Writer?.DebugWrite("report builder not found " & rir.ReportType.ToString)
                LogScheduledEmail(rir, False, serr)
                Return False
            End If

            ' Attachments are built before the emailing switch is checked, so report generation
            ' runs even in test mode.
            attachments = rb.GetAttachmentsCreatorsBuilddates(rir)

            mess.AttachmentList = attachments
            Dim sent2 As Boolean
            If _parent.BSENDEMAIL Then
                _parent.Writer?.DebugWrite(" sending email " & rir.RI.ReportName & " " & rir.SE.GetDateString)
                WelneRia.Logging.ReportLog.Verbose("Handing report to the SMTP sender: " & WelneRia.Logging.ReportLog.Describe(rir.RI),
                    "Attachments prepared: " & If(attachments Is Nothing, 0, attachments.Count).ToString(), {"Email", "Scheduled"})
                ' Requires the shared NMEmailBuilder instance to be an EmailCreator. An
                ' InvalidCastException here is caught by SendDueReport and counted as a failure.
                sent2 = DirectCast(EmailReportLogic.Messaging.NMEmailBuilder.Inst, DORMERIX.Email.EmailCreator).SendEmail(mess, serr)
                If sent2 Then _parent.Writer?.DebugWrite("Message sent")
                LogScheduledEmail(rir, sent2, serr)
            Else
                _parent.Writer?.DebugWrite("not sending email " & rir.RI.ReportName & " " & rir.SE.GetDateString)
                ' On this path sent2 keeps its default of False and nothing is written to the
                ' audit log.
                serr = "Email not sent in Test Mode"
            End If

            Return sent2

        End Function

        ' record every scheduled report email (who it was meant to go to, what was in it, sent or not and why)
        ' so the application log is a full audit of what the service tried to email.
        Protected Sub LogScheduledEmail(rir As IReportInfo, sent As Boolean, serr As String)
            ' Each field is read inside its own Try, so a getter that fails leaves that field
            ' blank while the rest is still logged. The outer Try keeps logging from throwing into
            ' the send path.
            Try
                Dim sName As String = ""
                Dim sType As String = ""
                Dim sPeriod As String = ""
                Dim sUsers As String = ""
                Try : sName = rir.RI.ReportName : Catch : End Try
                Try : sType = rir.ReportType.ToString() : Catch : End Try
                Try : sPeriod = rir.SE.GetDateString() : Catch : End Try
                ' Recipients are joined as a comma-separated list of addresses.
                Try : sUsers = String.Join(", ", rir.RI.GetEmailusrs().Select(Function(u) u.Email)) : Catch : End Try
                Dim level As NMApp.AppLogging.AppLogLevel = If(sent, NMApp.AppLogging.AppLogLevel.Success, NMApp.AppLogging.AppLogLevel.Failure)
                Dim smess As String = If(sent, "Scheduled report email sent", "Scheduled report email FAILED") & ": " & sName _
                    & If(sent, "", " - " & serr)
                Dim sdetail As String = "Report: " & sName & vbCrLf & "Type: " & sType & vbCrLf & "Period: " & sPeriod & vbCrLf & "Recipients: " & sUsers _
                    & If(sent, "", vbCrLf & "Error: " & serr)
                NMApp.AppLogging.AppLogger.Inst.Log(level, "Email", smess, {"Reports", "Email", "Scheduled"}, sdetail)
            Catch
            End Try
        End Sub
        ' a report hit its send-attempt cap and its schedule was advanced past the unsendable period
        Private Sub LogGiveUp(rir As IReportInfo, serr As String)
            ' Same pattern as LogScheduledEmail: a failed name or period lookup leaves that field
            ' blank, and any logging error is swallowed.
            Try
                Dim sName As String = ""
                Dim sPeriod As String = ""
                Try : sName = rir.RI.ReportName : Catch : End Try
                Try : sPeriod = rir.SE.GetDateString() : Catch : End Try
                NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Failure, "Email",
                    "Scheduled report GIVEN UP after " & MaxSendAttempts.ToString() & " attempts: " & sName, {"Reports", "Email", "Scheduled"},
                    "Report: " & sName & vbCrLf & "Period abandoned: " & sPeriod & vbCrLf & "Last error: " & serr _
                    & vbCrLf & "This period will never be emailed. The schedule has been advanced so later periods still run.")
            Catch
            End Try
        End Sub
        ' one period per schedule is sent per tick, so if the schedule fell behind (the service was
        ' stopped or emailing was off) only the period about to be sent goes out. Record the gap.
        Friend Sub LogSkippedPeriods(rir As IReportInfo)
            Try
                ' A schedule that has never been sent has no gap to report.
                If rir.RI.LastReportDate = GPI.Dates.Standard.EMPTYDATE Then Return
                ' Example with daily periods: the last reported period ended at hour 0 and the
                ' period about to go out starts at hour 48, so the day in between is logged as
                ' skipped. When LastReportDate equals ReportStart, the periods are contiguous and
                ' nothing is logged.
                If rir.RI.LastReportDate >= rir.SE.ReportStart Then Return
                NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Info, "Email",
                    "Scheduled report periods skipped: " & rir.RI.ReportName, {"Reports", "Email", "Scheduled"},
                    "Report: " & rir.RI.ReportName & vbCrLf _
                    & "Last period reported ended: " & NMApp.Formatting.DateFMT.DateandTime(rir.RI.LastReportDate) & vbCrLf _
                    & "Period about to be sent starts: " & NMApp.Formatting.DateFMT.DateandTime(rir.SE.ReportStart) & vbCrLf _
                    & "The periods in between were never emailed (service stopped, or emailing disabled). Only the period above is being sent now.")
            Catch
            End Try
        End Sub
    End Class

End Class
