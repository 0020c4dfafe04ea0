' Runs a fixed sequence of diagnostic check groups for a mobile push setup and collects every
' outcome in one MobileDiagReport. Run stores the connection, the optional device and the options
' in fields that every check shares, then passes each group to Section, which catches exceptions
' so a failing group only adds a "section.error" entry. The checks read configuration objects,
' query the database through Query, probe the push and heartbeat servers over TCP and HTTP, read
' the server's log files and ask Firebase about tokens. Many entries carry a repair lambda that
' rewrites one stored setting and returns an empty string when done. Order matters: the live push
' test reads the Firebase entries already in the report, so it runs after them.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports CodeRepository
Imports CodeEx
Imports DAL.OBJ
Imports Newtonsoft.Json
Imports NMApp
Imports NMApp.MobileApp
Imports NMLOgic
Imports NMLOgic.DBAccess.CustomCode.WebClients.Push
Imports SQLLib

Namespace MobileDiagnostics

Partial Public Class MobileAppDiagnostics

    ''' <summary>
    ''' Category labels stored on each report entry. Several groups share a label: user wiring and
    ''' dead assignments both use CAT_USER, and both event checks use CAT_EVENTS. CAT_LIVE also
    ''' serves as the title of the skipped live-push entry.
    ''' </summary>
    Private Const CAT_CONN As String = "Connection"
    Private Const CAT_SERVERS As String = "Push servers"
    Private Const CAT_DEVICE As String = "Device record"
    Private Const CAT_USER As String = "User and sign-in"
    Private Const CAT_EVENTS As String = "Notify events"
    Private Const CAT_HEARTBEAT As String = "Heartbeat"
    Private Const CAT_DB As String = "Database"
    Private Const CAT_LOGS As String = "Server logs"
    Private Const CAT_FIREBASE As String = "Firebase"
    Private Const CAT_LIVE As String = "Live push test"

    ' How many registered mobile devices the fleet-wide token check will sample.
    Private Const MaxFleetTokenChecks As Integer = 60

    ''' <summary>
    ''' The sound / notification channel names the handset recognises.
    ''' </summary>
    Private Shared ReadOnly HandsetSoundNames() As String = {
     "notifyand1", "notifyand2", "notifyand3", "notifyand4",
     "notifyand5", "notifyand6", "notifyand7"}

    ''' <summary>
    ''' The stored procedures the push API calls by name.
    ''' </summary>
    Private Shared ReadOnly RequiredProcs() As String = {
     "sp_GetAppDeviceToken", "sp_Heartbeat", "sp_RegisterMobileApp", "sp_UnRegisterMobileApp",
     "sp_LoginMobileApp", "sp_LogOutUser", "sp_GetMobileAppDevices", "sp_GetAllMobileAppDevices",
     "sp_UpdateMessageStatus", "sp_AcknowledgeCall", "sp_CreateCall", "sp_GetCurrentMessages",
     "sp_GetMessagesSinceLogOn", "sp_UpdateDeviceSoundFile", "sp_UpdateUserZones",
     "sp_UpdateUserNotifyGroups", "sp_GetNotifyEvents", "sp_GetNotifyGroups", "sp_GetZones",
     "sp_GetUsersLoggedOut", "sp_GetSequenceNames", "sp_NFC_CloseandComment", "sp_NFC_Escalate",
     "sp_NFC_CloseWithOutFurtherAction"}

    ''' <summary>
    ''' Where the push server's logs are looked for when no path is given.
    ''' </summary>
    Public Const DefaultServerRoot As String = "C:\Program Files (x86)\SelbeNor\SelbeNor App"

    ''' <summary>
    ''' Report filled by the current Run. Every check appends to it with Add, and the live push test
    ''' also reads earlier entries back from its Checks list.
    ''' </summary>
    Private _rep As MobileDiagReport
    ''' <summary>
    ''' Connection under test. It may be Nothing, so each check that needs it either skips or
    ''' reports it as missing.
    ''' </summary>
    Private _nmcon As NMConnection
    ''' <summary>
    ''' Device-level checks test this first and exit when it is Nothing, some after adding a Skipped
    ''' entry.
    ''' </summary>
    Private _sd As ServiceDevice   ' may be Nothing for connection-wide checks
    ''' <summary>
    ''' Run always sets this, falling back to a default MobileDiagOptions, so checks read Progress,
    ''' ServerLogLines and the other options without a null test.
    ''' </summary>
    Private _opt As MobileDiagOptions
    Private _allMobileDevices As List(Of ServiceDevice)

    ''' <summary>
    ''' All state lives in instance fields, so each call replaces the previous run's connection,
    ''' device and report before any check runs.
    ''' </summary>
    Public Function Run(ByVal nmcon As NMConnection, ByVal sd As ServiceDevice,
                        ByVal opt As MobileDiagOptions) As MobileDiagReport

        Me._nmcon = nmcon
        Me._sd = sd
        ' Nothing options become defaults here, which is why no check below tests Me._opt for
        ' Nothing.
        Me._opt = If(opt, New MobileDiagOptions)

        Me._rep = New MobileDiagReport
        Me._rep.RunAt = Now
        ' Header values for the report. With no connection the name reads "(none)"; with no device
        ' the name reads "(all devices)" and DevicePk is 0.
        Me._rep.ConnectionName = If(nmcon Is Nothing, "(none)", nmcon.DeviceName)
        Me._rep.ConnectionAddress = If(nmcon Is Nothing, "", nmcon.IPAddress)
        Me._rep.DeviceName = If(sd Is Nothing, "(all devices)", sd.DeviceName)
        ' PrimaryKey is converted with CInt so the report holds a plain Integer; with no device
        ' the value is 0.
        Me._rep.DevicePk = CInt(If(sd Is Nothing, 0, sd.PrimaryKey))

        ' Each group runs independently so that a fault found early never prevents
        ' the later checks from running.
        Section(CAT_CONN, AddressOf CheckConnection)
        ' Device checks run right after the connection checks; the device group also runs the
        ' channel, acknowledgement, link and comparison sub-checks.
        Section(CAT_DEVICE, AddressOf CheckDevice)
        Section(CAT_USER, AddressOf CheckUserWiring)
        ' A second user-category group. Unlike CheckUserWiring, it does not need a selected device
        ' and looks at every signed-in attendant.
        Section(CAT_USER, AddressOf CheckDeadAssignments)
        Section(CAT_DB, AddressOf CheckStoredProcedures)
        Section(CAT_SERVERS, AddressOf CheckServers)
        Section(CAT_HEARTBEAT, AddressOf CheckHeartbeat)
        Section(CAT_EVENTS, AddressOf CheckNotifyEvents)
        Section(CAT_EVENTS, AddressOf CheckEventTypeWhitelist)
        ' Firebase runs before the live push test because WaitForHandsetReply looks up the
        ' "fb.token" and "fb.auth" entries to explain a missing reply.
        Section(CAT_FIREBASE, AddressOf CheckFirebase)

        ' The live push test is the slow part (it waits for the handset to answer),
        ' so it is opt-in.
        If Me._opt.SendLivePush Then
            Section(CAT_LIVE, AddressOf CheckLivePush)
        Else
            ' When the live test is off, an explicit Skipped entry still appears, so the report
            ' always has a live-push line.
            Me._rep.Add("live.skipped", CAT_LIVE, CAT_LIVE, MobileCheckStatus.Skipped,
                        "Not run - the 'Send a real test push' option is switched off.", "", "", Nothing)
        End If

        ' Logs are read last, after any live push, so today's log can already hold the test send.
        Section(CAT_LOGS, AddressOf CheckServerLogs)

        Return Me._rep
    End Function

#Region "Scaffolding"

    ''' <summary>
    ''' Sends progress text to the optional callback. Any exception the callback throws is
    ''' swallowed, so a faulty progress display cannot abort a check.
    ''' </summary>
    Private Sub Report(ByVal message As String)
        Try
            If Me._opt IsNot Nothing AndAlso Me._opt.Progress IsNot Nothing Then
                Me._opt.Progress.Invoke(message)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs one check group and turns any exception into a Fail entry "section.error" under that
    ''' group's category, so the remaining groups still run. Entries the group added before it threw
    ''' stay in the report. The progress text lower-cases the category, for example "Checking push
    ''' servers...".
    ''' </summary>
    Private Sub Section(ByVal category As String, ByVal run As Action)
        Try
            Me.Report("Checking " & category.ToLower & "...")
            run()
        Catch ex As Exception
            Me._rep.Add("section.error", category, "Diagnostics error", MobileCheckStatus.Fail,
                        "This group of checks could not complete: " & ex.Message,
                        "This is a fault in the diagnostics itself, or the database is unreachable. The remaining groups still ran.",
                        "", Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Every SQL statement in these checks goes through ServiceDevice.DB. Callers treat a Nothing
    ''' table as "no data". Exceptions reach Section unless a check catches them itself, as
    ''' CheckTokenLookup does.
    ''' </summary>
    Private Function Query(ByVal sqlText As String) As DataTable
        Return ServiceDevice.DB.GetDataTableFromsql(sqlText)
    End Function

    ''' <summary>
    ''' Nothing and DB NULL become 0, so aggregate columns such as a SUM over no rows read as zero
    ''' instead of failing in CInt.
    ''' </summary>
    Private Shared Function ToInt(ByVal o As Object) As Integer
        If o Is Nothing OrElse IsDBNull(o) Then Return 0
        Return CInt(o)
    End Function

    ''' <summary>
    ''' Nothing and DB NULL read as False, so a NULL bit column compares as unticked.
    ''' </summary>
    Private Shared Function ToBool(ByVal o As Object) As Boolean
        If o Is Nothing OrElse IsDBNull(o) Then Return False
        Return CBool(o)
    End Function

    ''' <summary>
    ''' Turns CR and LF into spaces so a log line or response body stays on one report line, then
    ''' cuts the text to max characters and adds "...". For example, a 250-character body with max
    ''' 200 becomes its first 200 characters plus "...", 203 in all.
    ''' </summary>
    Private Shared Function Truncate(ByVal s As String, ByVal max As Integer) As String
        If s Is Nothing Then Return ""
        s = s.Replace(ControlChars.Cr, " ").Replace(ControlChars.Lf, " ")
        If s.Length <= max Then Return s
        Return s.Substring(0, max) & "..."
    End Function

#End Region

#Region "Connection group"

    ''' <summary>
    ''' Each connection setting gets exactly one entry. The repair lambdas change a property on
    ''' Me._nmcon and save the whole connection object with NMConnection.DB.SaveObject.
    ''' </summary>
    Private Sub CheckConnection()
        If Me._nmcon Is Nothing Then
            Me._rep.Add("conn.missing", CAT_CONN, "Mobile connection", MobileCheckStatus.Fail,
                        "No mobile app connection was supplied.",
                        "Create one under Connections with target 'Mobile App'.", "", Nothing)
            ' Every later check in this method reads Me._nmcon, so the method must stop here when
            ' there is no connection.
            Exit Sub
        End If

        ' Counts every connection with the MobileApp target, not just this one. Zero or one, or a
        ' Nothing list, passes; two or more warns.
        Dim mobConns As IList = NMConnection.DB.GetByTargetType(ConnectionTargets.MobileApp)
        If mobConns IsNot Nothing AndAlso mobConns.Count > 1 Then
            Me._rep.Add("conn.multiple", CAT_CONN, "Number of mobile connections", MobileCheckStatus.Warn,
                        mobConns.Count & " mobile app connections are configured.",
                        "The heartbeat device roster is global, so every mobile connection posts every signed-in device to its own IP address. Unless you genuinely run two push servers, delete or disable the spare connection.",
                        "", Nothing)
        Else
            Me._rep.Add("conn.multiple", CAT_CONN, "Number of mobile connections", MobileCheckStatus.Pass,
                        "One mobile app connection configured.", "", "", Nothing)
        End If

        ' The repair lambda runs later, when the user chooses it. It sets Enabled and saves the
        ' connection.
        If Not Me._nmcon.Enabled Then
            Me._rep.Add("conn.enabled", CAT_CONN, "Connection enabled", MobileCheckStatus.Warn,
                        "The connection is marked disabled.",
                        "Mobile pushes are still attempted when disabled (Open/Close do nothing for this connection type), but the setting is misleading and other code may honour it.",
                        "Set Enabled = True on connection '" & Me._nmcon.DeviceName & "'.",
                        Function()
                            Me._nmcon.Enabled = True
                            NMConnection.DB.SaveObject(Me._nmcon)
                            Return ""
                        End Function)
        Else
            Me._rep.Add("conn.enabled", CAT_CONN, "Connection enabled", MobileCheckStatus.Pass,
                        "Enabled.", "", "", Nothing)
        End If

        ' A Nothing address is treated as blank, so both fail here instead of throwing in Trim.
        If If(Me._nmcon.IPAddress, "").Trim = "" Then
            Me._rep.Add("conn.ip", CAT_CONN, "Server address", MobileCheckStatus.Fail,
                        "No IP address or host name is set on the connection.",
                        "Set it to the machine running the push API (the Prirobex.API site).", "", Nothing)
        Else
            Dim resolved As String = ""
            ' A DNS failure does not change the status. The entry stays Pass and shows the
            ' resolution error in its text; reachability is judged by the TCP probes in
            ' CheckServers.
            Try
                Dim h As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(Me._nmcon.IPAddress)
                ' Lists every address the name resolves to, joined with ", ".
                resolved = String.Join(", ", h.AddressList.Select(Function(a) a.ToString).ToArray)
            Catch ex As Exception
                resolved = "<did not resolve: " & ex.Message & ">"
            End Try
            Me._rep.Add("conn.ip", CAT_CONN, "Server address", MobileCheckStatus.Pass,
                        Me._nmcon.IPAddress & "  ->  " & resolved, "", "", Nothing)
        End If

        ' Zero or negative fails. The repair writes 180, the same window CheckHeartbeat falls back
        ' to.
        If Me._nmcon.AppHeartbeatTimeOutSeconds <= 0 Then
            Me._rep.Add("conn.hbtimeout", CAT_CONN, "App heartbeat timeout", MobileCheckStatus.Fail,
                        "App Heartbeat Time Out Seconds is " & Me._nmcon.AppHeartbeatTimeOutSeconds & ".",
                        "At zero, the online-status query can never match, so every mobile device reads offline permanently.",
                        "Set App Heartbeat Time Out Seconds to 180.",
                        Function()
                            Me._nmcon.AppHeartbeatTimeOutSeconds = 180
                            NMConnection.DB.SaveObject(Me._nmcon)
                            Return ""
                        End Function)
        Else
            Me._rep.Add("conn.hbtimeout", CAT_CONN, "App heartbeat timeout", MobileCheckStatus.Pass,
                        Me._nmcon.AppHeartbeatTimeOutSeconds & " seconds.", "", "", Nothing)
        End If

        ' There are three cases: a non-positive interval fails; an interval at or above a positive
        ' timeout warns; anything else passes. For example, with a 180s timeout and a 200s
        ' interval the entry warns and suggests Max(15, CInt(180 / 3)) = 60. The interval is only
        ' compared when the timeout is positive, because a zero timeout has already failed above.
        If Me._nmcon.HeartBeatSeconds <= 0 Then
            Me._rep.Add("conn.hbsecs", CAT_CONN, "Heartbeat interval", MobileCheckStatus.Fail,
                        "Heart Beat Seconds is " & Me._nmcon.HeartBeatSeconds & " - the roster is never sent.",
                        "Without a heartbeat the push server never learns any device's token.",
                        "Set Heart Beat Seconds to 60.",
                        Function()
                            Me._nmcon.HeartBeatSeconds = MaxFleetTokenChecks
                            NMConnection.DB.SaveObject(Me._nmcon)
                            Return ""
                        End Function)
        ElseIf Me._nmcon.AppHeartbeatTimeOutSeconds > 0 AndAlso
               Me._nmcon.HeartBeatSeconds >= Me._nmcon.AppHeartbeatTimeOutSeconds Then
            Me._rep.Add("conn.hbsecs", CAT_CONN, "Heartbeat interval", MobileCheckStatus.Warn,
                        "Heartbeat interval (" & Me._nmcon.HeartBeatSeconds & "s) is not shorter than the timeout (" &
                        Me._nmcon.AppHeartbeatTimeOutSeconds & "s).",
                        "Devices will flicker between online and offline. The interval should be well under the timeout - 60s interval against a 180s timeout is typical.",
                        "Set Heart Beat Seconds to " & Math.Max(15, CInt(Me._nmcon.AppHeartbeatTimeOutSeconds / 3)) & ".",
                        Function()
                            ' Worked values: a timeout of 30 gives CInt(10) = 10, which is raised
                            ' to the floor of 15; a timeout of 100 gives CInt(33.33) = 33.
                            Me._nmcon.HeartBeatSeconds = Math.Max(15, CInt(Me._nmcon.AppHeartbeatTimeOutSeconds / 3))
                            NMConnection.DB.SaveObject(Me._nmcon)
                            Return ""
                        End Function)
        Else
            Me._rep.Add("conn.hbsecs", CAT_CONN, "Heartbeat interval", MobileCheckStatus.Pass,
                        "Every " & Me._nmcon.HeartBeatSeconds & " seconds.", "", "", Nothing)
        End If

        ' Zero or negative only warns. The repair writes 30 seconds.
        If Me._nmcon.MobileAppUserTimoutSeconds <= 0 Then
            Me._rep.Add("conn.usertimeout", CAT_CONN, "User response timeout", MobileCheckStatus.Warn,
                        "User Timout Seconds is " & Me._nmcon.MobileAppUserTimoutSeconds & ".",
                        "Calls sent to a handset will never time out and escalate.",
                        "Set User Timout Seconds to 30.",
                        Function()
                            Me._nmcon.MobileAppUserTimoutSeconds = 30
                            NMConnection.DB.SaveObject(Me._nmcon)
                            Return ""
                        End Function)
        Else
            Me._rep.Add("conn.usertimeout", CAT_CONN, "User response timeout", MobileCheckStatus.Pass,
                        Me._nmcon.MobileAppUserTimoutSeconds & " seconds.", "", "", Nothing)
        End If

        ' Values below 1 warn. MultiSendCount is shown through CInt so the message prints a plain
        ' whole number.
        If Me._nmcon.MultiSendCount < 1 Then
            Me._rep.Add("conn.multisend", CAT_CONN, "Multi send count", MobileCheckStatus.Warn,
                        "Multi Send Count is " & CInt(Me._nmcon.MultiSendCount) & ".",
                        "The send loop clamps this to 1, so behaviour is unaffected, but the stored value is wrong.",
                        "Set Multi Send Count to 1.",
                        Function()
                            Me._nmcon.MultiSendCount = 1
                            NMConnection.DB.SaveObject(Me._nmcon)
                            Return ""
                        End Function)
        Else
            ' The delay is mentioned only when more than one send is made, for example "3 send(s),
            ' spaced 250ms apart."
            Dim msg As String = CInt(Me._nmcon.MultiSendCount) & " send(s)"
            If Me._nmcon.MultiSendCount > 1 Then _
             msg &= ", spaced " & Me._nmcon.MobileAppMultiSendDelayMs & "ms apart"
            Me._rep.Add("conn.multisend", CAT_CONN, "Multi send count", MobileCheckStatus.Pass,
                        msg & ".", "", "", Nothing)
        End If

        ' "Multi Send Delay" is held in MobileAppMultiSendDelayMs, which is stored in
        ' the spare LocalPort column.
        Dim dly As Integer = Me._nmcon.MobileAppMultiSendDelayMs
        ' The accepted range is 0 to 10000 ms inclusive. Anything outside it warns and offers a
        ' reset to 0.
        If dly < 0 OrElse dly > 10000 Then
            Me._rep.Add("conn.delay", CAT_CONN, "Multi send delay", MobileCheckStatus.Warn,
                        "Multi Send Delay is " & dly & "ms" &
                        If(dly = 80 OrElse dly = 8000, " - that looks like a port number, not a delay", "") & ".",
                        "This setting is stored in the spare LocalPort column. A port-like value here means something wrote a port into it. Anything over ~10 seconds delays calls.",
                        "Set Multi Send Delay to 0.",
                        Function()
                            Me._nmcon.MobileAppMultiSendDelayMs = 0
                            NMConnection.DB.SaveObject(Me._nmcon)
                            Return ""
                        End Function)
        Else
            Me._rep.Add("conn.delay", CAT_CONN, "Multi send delay", MobileCheckStatus.Pass,
                        dly & "ms.", "", "", Nothing)
        End If

        ' Info only. The ports come from the same PushApiProbe helpers that CheckServers uses, so
        ' this line matches the ports actually probed.
        Me._rep.Add("conn.ports", CAT_CONN, "Ports in use", MobileCheckStatus.Info,
                    "Push notifications -> port " & PushApiProbe.EffectivePushPort(Me._nmcon) &
                    "  |  Heartbeat -> port " & PushApiProbe.EffectiveHeartbeatPort(Me._nmcon) & ".",
                    "", "", Nothing)
    End Sub

#End Region

#Region "Push servers group"

    ''' <summary>
    ''' Probes the two servers SelbeNor pushes through: the push API (Prirobex.API) and
    ''' the heartbeat API (Prirobex.API.HeartBeat), which are separate sites on their own
    ''' ports. If the wrong site is bound to a port, the application answers but does
    ''' not publish the route being called.
    ''' </summary>
    Private Sub CheckServers()
        ' Both probes need an address. With one, the push server is probed first and the heartbeat
        ' server second, each adding its own tcp, swagger and endpoint entries.
        If Me._nmcon Is Nothing OrElse If(Me._nmcon.IPAddress, "").Trim = "" Then
            Me._rep.Add("srv.skip", CAT_SERVERS, "Server probes", MobileCheckStatus.Skipped,
                        "Skipped - no server address configured.", "", "", Nothing)
            Exit Sub
        End If

        ' The push probe always posts the body "{}", so its endpoint stage always runs once TCP
        ' succeeds.
        ProbeOneServer("push", "Push API", PushApiProbe.EffectivePushPort(Me._nmcon),
                       PushApiProbe.BuildSendUrl(Me._nmcon),
                       "SendNotification", "{}")

        ' The heartbeat probe's body comes from BuildSingleDeviceRoster and can be "", which skips
        ' only its endpoint stage.
        ProbeOneServer("hb", "Heartbeat API", PushApiProbe.EffectiveHeartbeatPort(Me._nmcon),
                       PushApiProbe.BuildHeartbeatUrl(Me._nmcon),
                       "PushMobileStatus", BuildSingleDeviceRoster())
    End Sub

    ''' <summary>
    ''' A heartbeat roster holding just this one device, built from the stored token
    ''' as it is. Returns "" when there is no usable token, so that no server probe
    ''' is sent rather than a guess.
    ''' </summary>
    Private Function BuildSingleDeviceRoster() As String
        ' With no device or no usable token this returns "", which ProbeOneServer reads as "do not
        ' POST".
        If Me._sd Is Nothing OrElse Not MobileTokenRules.IsUsable(Me._sd.AppDeviceToken) Then Return ""

        ' For device 42 this yields [ {"serviceDeviceID": 42,"appDeviceToken": "<stored token>"}
        ' ], the roster shape the heartbeat endpoint receives.
        Return "[ {""serviceDeviceID"": " & Me._sd.PrimaryKey &
               ",""appDeviceToken"": """ & Me._sd.AppDeviceToken & """} ]"
    End Function

    ''' <summary>
    ''' Probes in three stages: TCP connect, Swagger description, then a POST to the endpoint. Entry
    ''' ids are idPrefix plus ".tcp", ".swagger" and ".endpoint". A failed TCP connect ends the
    ''' probe, so no Swagger or endpoint entry follows.
    ''' </summary>
    Private Sub ProbeOneServer(ByVal idPrefix As String, ByVal label As String, ByVal port As Integer,
                               ByVal endpointUrl As String, ByVal expectedRoute As String, ByVal body As String)

        Dim tcpErr As String = ""
        ' Waits at most 4000 ms. tcpErr is filled by reference with the reason shown in the Fail
        ' text.
        If Not PushApiProbe.TcpConnect(Me._nmcon.IPAddress, port, tcpErr, 4000) Then
            Me._rep.Add(idPrefix & ".tcp", CAT_SERVERS, label & " - port " & port,
                        MobileCheckStatus.Fail,
                        "Nothing is listening on " & Me._nmcon.IPAddress & ":" & port & " (" & tcpErr & ").",
                        "Start the IIS site for this server, check the port binding, and check the firewall. The push API and the heartbeat API are two separate sites.",
                        "", Nothing)
            Exit Sub
        End If

        Me._rep.Add(idPrefix & ".tcp", CAT_SERVERS, label & " - port " & port,
                    MobileCheckStatus.Pass,
                    "Port " & port & " on " & Me._nmcon.IPAddress & " accepted a TCP connection.",
                    "", "", Nothing)

        ' Reads the Swagger description from the same host and port. The body is searched
        ' case-insensitively for the route name, for example "PushMobileStatus" on the heartbeat
        ' site.
        Dim swagger As PushProbeResult = PushApiProbe.Get(
         PushApiProbe.SwaggerUrl(Me._nmcon.IPAddress, port), PushApiProbe.DefaultTimeoutMs)

        If swagger.Ok Then
            If swagger.Body.IndexOf(expectedRoute, StringComparison.OrdinalIgnoreCase) >= 0 Then
                Me._rep.Add(idPrefix & ".swagger", CAT_SERVERS, label & " - application",
                            MobileCheckStatus.Pass,
                            "Responding, and it publishes the " & expectedRoute & " endpoint.",
                            "", "", Nothing)
            Else
                ' The Fail text names both expected ports, so the user can see which site belongs
                ' on which port.
                Me._rep.Add(idPrefix & ".swagger", CAT_SERVERS, label & " - application",
                            MobileCheckStatus.Fail,
                            "The application on port " & port &
                            " does not publish a " & expectedRoute & " endpoint.",
                            "The wrong site is bound to this port. Port " & PushApiProbe.EffectivePushPort(Me._nmcon) &
                            " should be Prirobex.API and port " & PushApiProbe.EffectiveHeartbeatPort(Me._nmcon) &
                            " should be Prirobex.API.HeartBeat.",
                            "", Nothing)
            End If
        Else
            ' Swagger off or an error page. Not conclusive on its own, so say so
            ' plainly and move on to the endpoint.
            Me._rep.Add(idPrefix & ".swagger", CAT_SERVERS, label & " - application",
                        MobileCheckStatus.Info,
                        "Could not read the API description (" & swagger.StatusLine &
                        "). This is not fatal - Swagger may be turned off - the endpoint test below is what matters.",
                        "", "", Nothing)
        End If

        ' An empty body means there is nothing to send, so the endpoint stage is recorded as
        ' Skipped.
        If body = "" Then
            Me._rep.Add(idPrefix & ".endpoint", CAT_SERVERS, label & " - endpoint",
                        MobileCheckStatus.Skipped,
                        "Not probed - there is no usable device token to build a safe request body with.",
                        "", "", Nothing)
            Exit Sub
        End If

        ' There are three outcomes: not reached fails with the probe's own diagnosis; Ok passes;
        ' reached but not Ok is only Info, because a minimal body may legitimately be rejected.
        Dim res As PushProbeResult = PushApiProbe.Post(endpointUrl, body, PushApiProbe.DefaultTimeoutMs)

        If Not res.Reached Then
            Me._rep.Add(idPrefix & ".endpoint", CAT_SERVERS, label & " - endpoint",
                        MobileCheckStatus.Fail,
                        "POST " & endpointUrl & " -> " & res.StatusLine, res.Diagnosis, "", Nothing)
        ElseIf res.Ok Then
            Me._rep.Add(idPrefix & ".endpoint", CAT_SERVERS, label & " - endpoint",
                        MobileCheckStatus.Pass,
                        "POST " & endpointUrl & " -> " & res.StatusLine &
                        If(res.Body = "", "", "  body: " & Truncate(res.Body, 200)),
                        "", "", Nothing)
        Else
            Me._rep.Add(idPrefix & ".endpoint", CAT_SERVERS, label & " - endpoint",
                        MobileCheckStatus.Info,
                        "POST " & endpointUrl & " -> " & res.StatusLine &
                        If(res.Body = "", "", "  body: " & Truncate(res.Body, 200)),
                        "The server answered, so it is listening and serving. This probe sends a " &
                        "deliberately empty body, which the server is entitled to reject - see the " &
                        "live push test for a real send.", "", Nothing)
        End If
    End Sub

#End Region

#Region "Device record group"

    ''' <summary>
    ''' Runs the device-record checks in sequence, then four sub-checks. Only a missing device stops
    ''' the group; a failing check does not stop the later ones.
    ''' </summary>
    Private Sub CheckDevice()
        If Me._sd Is Nothing Then
            Me._rep.Add("dev.none", CAT_DEVICE, "Device", MobileCheckStatus.Skipped,
                        "No device selected - device checks skipped.", "", "", Nothing)
            Exit Sub
        End If

        ' The repair writes only the DeviceType column through SaveObjectOneProperty, leaving the
        ' rest of the row untouched.
        If Me._sd.DeviceType <> DeviceTypes.MobileApp Then
            Me._rep.Add("dev.type", CAT_DEVICE, "Device type", MobileCheckStatus.Fail,
                        "Device type is " & Me._sd.DeviceType.ToString & ", not MobileApp.",
                        "This row is not a mobile app device and will never receive a push.",
                        "Set the device type to Mobile App.",
                        Function()
                            Me._sd.DeviceType = DeviceTypes.MobileApp
                            ServiceDevice.DB.SaveObjectOneProperty(Me._sd, ServiceDevice.Prop.DeviceType)
                            Return ""
                        End Function)
        Else
            Me._rep.Add("dev.type", CAT_DEVICE, "Device type", MobileCheckStatus.Pass,
                        "Mobile App.", "", "", Nothing)
        End If

        ' ProblemWith returns "" for a usable token and a reason otherwise. Both branches show the
        ' token only through Mask.
        Dim tokErr As String = MobileTokenRules.ProblemWith(Me._sd.AppDeviceToken)
        If tokErr <> "" Then
            Me._rep.Add("dev.token", CAT_DEVICE, "Push token", MobileCheckStatus.Fail,
                        "Device token is unusable: " & tokErr & ".  Stored value: " & MobileTokenRules.Mask(Me._sd.AppDeviceToken),
                        "Without a valid token this handset is left out of the heartbeat roster and the push " &
                        "API cannot address it. Sign out of the app on the handset, de-allocate the device here, " &
                        "then sign in again to re-register it. This cannot be repaired from SelbeNor - the token " &
                        "comes from the handset.", "", Nothing)
        Else
            Me._rep.Add("dev.token", CAT_DEVICE, "Push token", MobileCheckStatus.Pass,
                        MobileTokenRules.Mask(Me._sd.AppDeviceToken), "", "", Nothing)
        End If

        ' Runs after the token check. It adds nothing when the token is unusable, since dev.token
        ' has already failed.
        CheckDuplicateToken()

        ' A Nothing AppUserId counts as empty. This is Info, not Fail, since delivery does not
        ' depend on it.
        If If(Me._sd.AppUserId, "").Trim = "" Then
            Me._rep.Add("dev.appuserid", CAT_DEVICE, "App user id", MobileCheckStatus.Info,
                        "AppUserId is empty.",
                        "Normally written when the handset registers, but it is not required for delivery - handsets receive pushes with this empty. An empty value usually just means the device row was created by hand rather than by the app.",
                        "", Nothing)
        Else
            Me._rep.Add("dev.appuserid", CAT_DEVICE, "App user id", MobileCheckStatus.Pass,
                        Me._sd.AppUserId, "", "", Nothing)
        End If

        ' DeviceNumber 0 means unallocated. The repair sets it to the row's own primary key, for
        ' example device 42 gets DeviceNumber 42.
        If Me._sd.DeviceNumber = 0 Then
            Me._rep.Add("dev.number", CAT_DEVICE, "Device allocated", MobileCheckStatus.Warn,
                        "DeviceNumber is 0 - the device is not allocated.",
                        "An unallocated device is treated as a spare handset.",
                        "Set DeviceNumber to " & Me._sd.PrimaryKey &
                        " (its own ServiceDevice_ID, which is " &
                        "what registration normally writes).",
                        Function()
                            Me._sd.DeviceNumber = CInt(Me._sd.PrimaryKey)
                            ServiceDevice.DB.SaveObjectOneProperty(Me._sd, ServiceDevice.Prop.DeviceNumber)
                            Return ""
                        End Function)
        Else
            Me._rep.Add("dev.number", CAT_DEVICE, "Device allocated", MobileCheckStatus.Pass,
                        "DeviceNumber " & Me._sd.DeviceNumber & ".", "", "", Nothing)
        End If

        ' A ticked IgnoreOnlineStatus is Info with a repair that unticks it and saves that one
        ' column.
        If Me._sd.IgnoreOnlineStatus Then
            Me._rep.Add("dev.ignoreonline", CAT_DEVICE, "Ignore online status", MobileCheckStatus.Info,
                        "Ignore Online Status is ticked.",
                        "The heartbeat roster is built with GetDevices(..., True), which excludes every device that has this ticked, so this handset is never sent a heartbeat ping and always reads offline. Pushes are unaffected. Untick it if you want the device's online state to be accurate.",
                        "Untick Ignore Online Status on '" & Me._sd.DeviceName & "'.",
                        Function()
                            Me._sd.IgnoreOnlineStatus = False
                            ServiceDevice.DB.SaveObjectOneProperty(Me._sd, ServiceDevice.Prop.IgnoreOnlineStatus)
                            Return ""
                        End Function)
        Else
            Me._rep.Add("dev.ignoreonline", CAT_DEVICE, "Ignore online status", MobileCheckStatus.Pass,
                        "Not ticked - device takes part in the heartbeat.", "", "", Nothing)
        End If

        ' These read Me._sd without testing it again; they rely on the Nothing check at the top of
        ' this method.
        CheckNotificationChannel()
        CheckAcknowledgementHealth()
        CheckDeviceConnectionLink()
        CompareWithWorkingDevices()
    End Sub

    ''' <summary>
    ''' Finds other device rows carrying the same push token. Firebase delivers a
    ''' token's message to one handset, so with the token on more than one row this
    ''' row can look dead. Normally the extra rows are stale leftovers from an app
    ''' reinstall.
    ''' </summary>
    Private Sub CheckDuplicateToken()
        ' Without a usable token there is nothing to compare, so this exits without adding an
        ' entry.
        If Not MobileTokenRules.IsUsable(Me._sd.AppDeviceToken) Then Exit Sub

        ' Single quotes are doubled for the SQL literal, so a token ab'c is written as 'ab''c'.
        ' The current row is excluded, so any match is a different device.
        Dim sql As String =
         "SELECT ServiceDevice_ID, DeviceName FROM ServiceDevices " &
         " WHERE AppDeviceToken = '" & Me._sd.AppDeviceToken.Replace("'", "''") & "'" &
         "   AND ServiceDevice_ID <> " & Me._sd.PrimaryKey
        Dim dt As DataTable = Me.Query(sql)

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Me._rep.Add("dev.dupetoken", CAT_DEVICE, "Token is unique", MobileCheckStatus.Pass,
                        "No other device row holds this token.", "", "", Nothing)
            Exit Sub
        End If

        ' Builds display text such as "Spare 3 (#17), Spare 4 (#18)" for the message.
        Dim others As String = String.Join(", ",
         (From R As DataRow In dt.Rows Select R("DeviceName").ToString & " (#" & R("ServiceDevice_ID").ToString & ")").ToArray)

        ' The primary keys are captured now for the repair lambda, which may run long after this
        ' check.
        Dim otherPks As New List(Of Integer)
        For Each R As DataRow In dt.Rows
            otherPks.Add(CInt(R("ServiceDevice_ID")))
        Next

        Me._rep.Add("dev.dupetoken", CAT_DEVICE, "Token is unique", MobileCheckStatus.Fail,
                    "This token is also stored against: " & others & ".",
                    "Firebase delivers a token's message to one handset. With the same token on more than one device row, pushes addressed to the other row(s) are the ones that reach the phone - so this row looks dead. Normally the extra rows are stale leftovers from an app reinstall.",
                    "Clear the token on the other " & otherPks.Count & " row(s) so only '" & Me._sd.DeviceName &
                    "' (#" & Me._sd.PrimaryKey & ") keeps it.",
                    Function()
                        ' Each row is reloaded by key before it is changed. A row that no longer
                        ' exists is skipped, and only the other rows lose the token; this device
                        ' keeps it.
                        For Each pk As Integer In otherPks
                            Dim other As ServiceDevice = ServiceDevice.DB.GetOneByPk(pk)
                            If other IsNot Nothing Then
                                other.AppDeviceToken = ""
                                ServiceDevice.DB.SaveObjectOneProperty(other, ServiceDevice.Prop.AppDeviceToken)
                            End If
                        Next
                        Return ""
                    End Function)
    End Sub

    Private Sub CheckDeviceConnectionLink()
        ' A device pinned to a connection that no longer exists is skipped silently
        ' when messages are routed. Flag it.
        Dim linkId As Integer = 0
        ' With no parent connection the link stays 0, which means the device is not pinned.
        If Me._sd.NMConnection_Parent IsNot Nothing Then _
         linkId = CInt(Me._sd.NMConnection_Parent.PrimaryKey)

        If linkId = 0 Then
            Me._rep.Add("dev.conlink", CAT_DEVICE, "Connection link", MobileCheckStatus.Pass,
                        "No specific connection set - the device falls back to the first mobile app connection, " &
                        "which is the normal arrangement.", "", "", Nothing)
            Exit Sub
        End If

        ' Reads the connection row directly, so a link to a deleted connection shows as an empty
        ' table rather than an object.
        Dim dt As DataTable = Me.Query(
         "SELECT DeviceName, Target FROM NMConnections WHERE NMConnection_ID = " & linkId)

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Me._rep.Add("dev.conlink", CAT_DEVICE, "Connection link", MobileCheckStatus.Fail,
                        "The device is pinned to connection #" & linkId & ", which no longer exists.",
                        "A device pinned to a missing connection is skipped when messages are routed, and nothing " &
                        "is written to any log - it fails completely silently. This alone explains one handset " &
                        "receiving nothing while every other handset works.",
                        "Clear the connection link so the device falls back to the mobile connection.",
                        Function()
                            ' The repair clears the link and saves only that column, so the device
                            ' falls back to the first mobile connection.
                            Me._sd.NMConnection_Parent = Nothing
                            ServiceDevice.DB.SaveObjectOneProperty(Me._sd, ServiceDevice.Prop.NMConnection_Parent)
                            Return ""
                        End Function)
            Exit Sub
        End If

        ' Target goes through ToInt so a NULL reads as 0, then is compared against the MobileApp
        ' target value.
        Dim target As Integer = ToInt(dt.Rows(0)("Target"))
        Dim conName As String = dt.Rows(0)("DeviceName").ToString

        If target <> ConnectionTargets.MobileApp Then
            Me._rep.Add("dev.conlink", CAT_DEVICE, "Connection link", MobileCheckStatus.Fail,
                        "The device is pinned to connection '" & conName & "' (#" & linkId & "), whose target is " &
                        CType(target, ConnectionTargets).ToString & " - not Mobile App.",
                        "Messages for this device are handed to a connection that cannot send pushes.",
                        "Clear the connection link so the device falls back to the mobile connection.",
                        Function()
                            Me._sd.NMConnection_Parent = Nothing
                            ServiceDevice.DB.SaveObjectOneProperty(Me._sd, ServiceDevice.Prop.NMConnection_Parent)
                            Return ""
                        End Function)
            Exit Sub
        End If

        Me._rep.Add("dev.conlink", CAT_DEVICE, "Connection link", MobileCheckStatus.Pass,
                    "Pinned to mobile connection '" & conName & "' (#" & linkId & ").", "", "", Nothing)
    End Sub

    ''' <summary>
    ''' Compares this handset's device record with another mobile device that has a
    ''' usable token, taking the one with the most recent heartbeat as reference.
    ''' Information only: differences between handsets registered at different times
    ''' are normal.
    ''' </summary>
    Private Sub CompareWithWorkingDevices()
        ' Takes up to five other mobile devices, newest heartbeat first. SQL Server sorts NULL
        ' last under DESC, so devices that never beat are only candidates after those that have.
        Dim sql As String =
         "SELECT TOP 5 sd.ServiceDevice_ID, sd.DeviceName, sd.AppDeviceToken, sd.AppUserId, " &
         "      sd.DeviceNumber, sd.IgnoreOnlineStatus, sd.NMConnection_ID, sd.NMUser_ID, " &
         "      (SELECT MAX(WriteTime) FROM MobileHeartbeats h WHERE h.ServiceDevice_ID = sd.ServiceDevice_ID) AS LastBeat " &
         " FROM ServiceDevices sd WHERE sd.DeviceType = " & DeviceTypes.MobileApp &
         "   AND sd.ServiceDevice_ID <> " & Me._sd.PrimaryKey &
         " ORDER BY LastBeat DESC"
        Dim dt As DataTable = Me.Query(sql)

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Me._rep.Add("dev.compare", CAT_DEVICE, "Comparison with other handsets", MobileCheckStatus.Info,
                        "No other mobile devices to compare against.", "", "", Nothing)
            Exit Sub
        End If

        ' The first candidate with a usable token becomes the reference; the others are ignored.
        Dim refRow As DataRow = Nothing
        For Each R As DataRow In dt.Rows
            If MobileTokenRules.IsUsable(R("AppDeviceToken").ToString) Then
                refRow = R
                Exit For
            End If
        Next

        If refRow Is Nothing Then
            Me._rep.Add("dev.compare", CAT_DEVICE, "Comparison with other handsets", MobileCheckStatus.Info,
                        "No other mobile device has a usable push token, so there is no comparable handset to measure this one against.",
                        "", "", Nothing)
            Exit Sub
        End If

        Dim diffs As New List(Of String)

        ' The reference always has a usable token, so this difference appears only when this
        ' device's token is missing or unusable.
        If MobileTokenRules.IsUsable(Me._sd.AppDeviceToken) <> MobileTokenRules.IsUsable(refRow("AppDeviceToken").ToString) Then
            diffs.Add("push token: this device " &
                      If(MobileTokenRules.IsUsable(Me._sd.AppDeviceToken), "has a valid one", "has none or an invalid one") &
                      ", the reference device has a valid one")
        End If

        If Me._sd.IgnoreOnlineStatus <> ToBool(refRow("IgnoreOnlineStatus")) Then
            diffs.Add("IgnoreOnlineStatus: this device = " & Me._sd.IgnoreOnlineStatus &
                      ", working device = " & ToBool(refRow("IgnoreOnlineStatus")))
        End If

        ' Compares allocated against unallocated, not the numbers themselves: DeviceNumber 5
        ' against 12 is no difference, while 0 against 12 is.
        If (Me._sd.DeviceNumber = 0) <> (ToInt(refRow("DeviceNumber")) = 0) Then
            diffs.Add("allocation: this device DeviceNumber = " & Me._sd.DeviceNumber &
                      ", working device = " & ToInt(refRow("DeviceNumber")))
        End If

        ' A missing parent link counts as 0, matching ToInt of a NULL NMConnection_ID on the
        ' reference row.
        Dim myLink As Integer = CInt(If(Me._sd.NMConnection_Parent Is Nothing, 0, Me._sd.NMConnection_Parent.PrimaryKey))
        If myLink <> ToInt(refRow("NMConnection_ID")) Then
            diffs.Add("connection link: this device = " & If(myLink = 0, "none", "#" & myLink) &
                      ", working device = " &
                      If(ToInt(refRow("NMConnection_ID")) = 0, "none", "#" & ToInt(refRow("NMConnection_ID"))))
        End If

        ' Compares empty against non-empty only. A DBNull AppUserId gives "" from ToString, so it
        ' counts as empty.
        If (If(Me._sd.AppUserId, "") = "") <> (If(refRow("AppUserId").ToString, "") = "") Then
            diffs.Add("AppUserId: this device = " & If(If(Me._sd.AppUserId, "") = "", "(empty)", Me._sd.AppUserId) &
                      ", working device = " &
                      If(If(refRow("AppUserId").ToString, "") = "", "(empty)", refRow("AppUserId").ToString))
        End If

        Dim refName As String = refRow("DeviceName").ToString & " (#" & refRow("ServiceDevice_ID").ToString & ")"

        If diffs.Count = 0 Then
            Me._rep.Add("dev.compare", CAT_DEVICE, "Comparison with other handsets", MobileCheckStatus.Pass,
                        "This device's settings match the reference handset, " & refName &
                        ". The difference is not in the device record.", "", "", Nothing)
            Exit Sub
        End If

        ' Each difference goes on its own indented line under the summary. The status stays Info
        ' whatever the differences are.
        Me._rep.Add("dev.compare", CAT_DEVICE, "Comparison with other handsets", MobileCheckStatus.Info,
                    "Differs from reference handset (" & refName & ") in: " & ControlChars.CrLf & "           - " &
                    String.Join(ControlChars.CrLf & "           - ", diffs.ToArray),
                    "Listed for context only - these differences are normal between handsets registered at different times. The individual checks in this report say whether any of them actually matter.",
                    "", Nothing)
    End Sub

    ''' <summary>
    ''' Checks that the device's sound file - sent to the handset as the
    ''' notification channel id - is set and is one the handset recognises.
    ''' </summary>
    Private Sub CheckNotificationChannel()
        ' Returns without an entry when no device is selected, although CheckDevice already
        ' guarantees one.
        If Me._sd Is Nothing Then Exit Sub

        ' The CASE folds two cases into sentinel values: 'norow' when the LEFT JOIN finds no
        ' ServiceDAppDatas row, and 'empty' when the name is NULL or blank. Only the first row is
        ' read.
        Dim dt As DataTable = Me.Query(
         "SELECT CASE WHEN a.ServiceDevice_ID IS NULL THEN 'norow' " &
         "           WHEN ISNULL(a.SoundFileName,'') = '' THEN 'empty' " &
         "           ELSE a.SoundFileName END AS SoundFileName " &
         " FROM ServiceDevices sd " &
         " LEFT JOIN ServiceDAppDatas a ON a.ServiceDevice_ID = sd.ServiceDevice_ID " &
         "WHERE sd.ServiceDevice_ID = " & Me._sd.PrimaryKey)

        Dim snd As String = ""
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            snd = dt.Rows(0)("SoundFileName").ToString
        End If

        ' "" also covers the query returning no row or a Nothing table.
        If snd = "norow" OrElse snd = "empty" OrElse snd = "" Then
            Me._rep.Add("dev.channel", CAT_DEVICE, "Notification sound / channel", MobileCheckStatus.Fail,
                        If(snd = "norow", "This device has no ServiceDAppDatas row, so it has no sound file set.",
                           "This device has no sound file set."),
                        "The push server sends the device's sound file name as the notification channel id, and the handset needs it to build the notification. With it empty, Android 8 and later discard the alert silently - nothing appears on the handset, nothing is logged, and Firebase still reports success. Set the notification sound for this device on the mobile devices screen.",
                        "", Nothing)
            Exit Sub
        End If

        ' Membership is case-insensitive, so "NotifyAnd3" is accepted the same as "notifyand3".
        If Not HandsetSoundNames.Contains(snd, StringComparer.OrdinalIgnoreCase) Then
            Me._rep.Add("dev.channel", CAT_DEVICE, "Notification sound / channel", MobileCheckStatus.Fail,
                        "Sound / channel id is '" & snd & "', which is not one of the values the handset recognises (" &
                        String.Join(", ", HandsetSoundNames) & ").",
                        "The app maps this name onto a bundled sound file and uses it as the Android notification channel id. An unrecognised name resolves to no audio and no valid channel, so Android 8 and later discard the alert silently while Firebase still reports success. Set this device's notification sound to one of the recognised values on the mobile devices screen.",
                        "", Nothing)
            Exit Sub
        End If

        Me._rep.Add("dev.channel", CAT_DEVICE, "Notification sound / channel", MobileCheckStatus.Pass,
                    "Sound / channel id '" & snd & "' - recognised by the handset.", "", "", Nothing)
    End Sub

#End Region

#Region "User group"

    ''' <summary>
    ''' Takes one of three paths: no user link, with or without a sign-in record naming this device;
    ''' a linked user who is not signed in; or a linked, signed-in user, who then gets the slot,
    ''' online, zone and group checks.
    ''' </summary>
    Private Sub CheckUserWiring()
        If Me._sd Is Nothing Then Exit Sub

        ' A link whose primary key is 0 is treated the same as no link.
        If Me._sd.NMUser_Parent Is Nothing OrElse Me._sd.NMUser_Parent.PrimaryKey = 0 Then
            ' If the user link is missing, look for an attendant signed in with this
            ' handset in slot 5 of their sign-in record.
            Dim ownerPk As Integer = 0
            Dim ownerName As String = ""
            ' Scans every sign-in row that has a non-empty device list.
            Dim dt As DataTable = Me.Query(
             "SELECT ua.NMUser_ID, ua.Devices, u.NMUserName FROM UserAvailables ua " &
             " JOIN NMUsers u ON u.NMUser_ID = ua.NMUser_ID WHERE ISNULL(ua.Devices,'') <> ''")

            If dt IsNot Nothing Then
                For Each R As DataRow In dt.Rows
                    Dim d() As String = R("Devices").ToString.Split(","c)
                    ' Slot 5 is the sixth comma-separated item. For "1,2,,4,,17", d(5) is "17".
                    ' The first matching row wins.
                    If d.Length > 5 AndAlso IsNumeric(d(5)) AndAlso CInt(d(5)) = Me._sd.PrimaryKey Then
                        ownerPk = ToInt(R("NMUser_ID"))
                        ownerName = R("NMUserName").ToString
                        Exit For
                    End If
                Next
            End If

            If ownerPk <> 0 Then
                ' The key is copied into a local for the repair lambda.
                Dim userPk As Integer = ownerPk
                Me._rep.Add("usr.owner", CAT_USER, "Owning user", MobileCheckStatus.Fail,
                            "The device has no user link, but '" & ownerName & "' (NMUser #" & userPk &
                            ") is signed in with this device in slot 5 of their sign-in record.",
                            "These two disagree. Login normally writes the device's user link, so a signed-in attendant with an unlinked device means the handset registered after signing in, or the login only half-completed.",
                            "Set this device's user to '" & ownerName & "' (NMUser #" & userPk & "), matching the sign-in record.",
                            Function()
                                Dim serr As String = ""
                                ' The repair returns RestoreDeviceUser's reason text on failure
                                ' and "" on success.
                                If Not Me.RestoreDeviceUser(CInt(Me._sd.PrimaryKey), userPk, serr) Then Return serr
                                Return ""
                            End Function)
                Exit Sub
            End If

            Dim lastUser As String = ""
            ' The previous registrant is mentioned only when AppUserId is numeric.
            If IsNumeric(If(Me._sd.AppUserId, "")) Then
                lastUser = " The last user to register this handset was id " & Me._sd.AppUserId & "."
            End If

            Me._rep.Add("usr.owner", CAT_USER, "Owning user", MobileCheckStatus.Info,
                        "No user is currently linked to this device." & lastUser,
                        "This is the normal state for a handset nobody is signed in on - registration clears the link and signing in restores it. It does not affect push delivery. Sign in on the handset and it will populate.",
                        "", Nothing)
            Exit Sub
        End If

        Dim usr As NMUser = Me._sd.NMUser_Parent
        Me._rep.Add("usr.owner", CAT_USER, "Owning user", MobileCheckStatus.Pass,
                    usr.FullName & " (NMUser #" & usr.PrimaryKey & ").",
                    "", "", Nothing)

        ' Nothing here means the user is not signed in. The slot, online, zone and group checks
        ' below all need this row, so they are skipped.
        Dim ua As UserAvailable = UserAvailable.DB.GetUAFromNM(usr)
        If ua Is Nothing Then
            Me._rep.Add("usr.signedin", CAT_USER, "Attendant signed in", MobileCheckStatus.Warn,
                        "The user has no UserAvailable row - they are not signed in.",
                        "Only signed-in attendants are put into the heartbeat roster, so the handset will not be pinged and will not be sent calls. Sign in on the handset.",
                        "", Nothing)
            Exit Sub
        End If

        Me._rep.Add("usr.signedin", CAT_USER, "Attendant signed in", MobileCheckStatus.Pass,
                    ua.AttandantName & " is signed in.", "", "", Nothing)

        ' Slot placement is checked before online state and zones, but each check adds its own
        ' entry and none stops the others.
        CheckDeviceSlot(ua)

        If ua.IsOnline Then
            Me._rep.Add("usr.online", CAT_USER, "Attendant online", MobileCheckStatus.Pass,
                        "Online.", "", "", Nothing)
        Else
            Me._rep.Add("usr.online", CAT_USER, "Attendant online", MobileCheckStatus.Info,
                        "The attendant is flagged offline.",
                        "Online is derived from recent MobileHeartbeats rows, so this flag simply follows the heartbeat checks - it does not stop pushes. It only matters for call routing when the attendant has a mobile device and nothing else.",
                        "", Nothing)
        End If

        ' Nothing or blank Zones warns. Otherwise the stored zone list is shown as is.
        If If(ua.Zones, "").Trim = "" Then
            Me._rep.Add("usr.zones", CAT_USER, "Zones assigned", MobileCheckStatus.Warn,
                        "The attendant has no zones assigned.",
                        "With no zones, no calls will be routed to them at all - which looks exactly like a broken push.",
                        "", Nothing)
        Else
            Me._rep.Add("usr.zones", CAT_USER, "Zones assigned", MobileCheckStatus.Pass,
                        ua.Zones, "", "", Nothing)
        End If

        CheckNotifyGroupOverlap(ua)
    End Sub

    ''' <summary>
    ''' The service reads the attendant's mobile device from slot 5 of the sign-in
    ''' device list and nowhere else, so checks that slot holds this device.
    ''' </summary>
    Private Sub CheckDeviceSlot(ByVal ua As UserAvailable)
        ' A Nothing list becomes "", which Split turns into one empty part, so the layout shows
        ' "[0]=-".
        Dim parts() As String = If(ua.Devices, "").Split(","c)

        Dim layout As String = ""
        ' Builds the layout shown in every message; for example, "4,,9" becomes "[0]=4, [1]=-,
        ' [2]=9".
        For i As Integer = 0 To parts.Length - 1
            If i > 0 Then layout &= ", "
            layout &= "[" & i & "]=" & If(parts(i) = "", "-", parts(i))
        Next

        Dim slot5 As String = ""
        If parts.Length > 5 Then slot5 = parts(5)

        ' Passes only when slot 5 is numeric and equals this device's key.
        If IsNumeric(slot5) AndAlso CInt(slot5) = Me._sd.PrimaryKey Then
            Me._rep.Add("usr.slot", CAT_USER, "Device slot in sign-in record", MobileCheckStatus.Pass,
                        "Slot 5 holds this device (#" & Me._sd.PrimaryKey & ").  " & layout, "", "", Nothing)
            Exit Sub
        End If

        ' Otherwise finds the first other slot holding this device, to explain where it is.
        Dim foundAt As Integer = -1
        For i As Integer = 0 To parts.Length - 1
            If IsNumeric(parts(i)) AndAlso CInt(parts(i)) = Me._sd.PrimaryKey Then
                foundAt = i
                Exit For
            End If
        Next

        Dim msg As String
        ' The message takes one of three forms: the device is in another slot, the list is too
        ' short for slot 5, or slot 5 holds something else.
        If foundAt >= 0 Then
            msg = "This device (#" & Me._sd.PrimaryKey & ") is in slot " & foundAt &
                  ", but the mobile app is only ever read from slot 5.  " & layout
        ElseIf parts.Length <= 5 Then
            msg = "The sign-in device list has only " & parts.Length & " slot(s), so slot 5 does not exist.  " & layout
        Else
            msg = "Slot 5 holds '" & If(slot5 = "", "(empty)", slot5) & "', not this device (#" &
                  Me._sd.PrimaryKey & ").  " & layout
        End If

        ' The repaired list is computed once. It is shown in the fix text and written by the
        ' lambda, so both always agree.
        Dim repaired As String = BuildRepairedDeviceCsv(parts, 5, CInt(Me._sd.PrimaryKey))

        Me._rep.Add("usr.slot", CAT_USER, "Device slot in sign-in record", MobileCheckStatus.Fail, msg,
                    "The service reads the attendant's mobile device from slot 5 of this list and nowhere else. With the wrong value there, the handset is left out of every heartbeat roster and is never chosen to receive a call - silently.",
                    "Rewrite the sign-in device list as '" & repaired & "'.",
                    Function()
                        ua.Devices = repaired
                        UserAvailable.DB.SaveObjectOneProperty(ua, UserAvailable.Prop.Devices)
                        Return ""
                    End Function)
    End Sub

    ''' <summary>
    ''' Pads the list to reach the slot, clears the key from every other slot and writes it into the
    ''' slot. For example, parts {"3","","7"} with slot 5 and pk 7 become "3,,,,,7", so the device
    ''' never appears twice.
    ''' </summary>
    Private Shared Function BuildRepairedDeviceCsv(ByVal parts() As String, ByVal slot As Integer, ByVal pk As Integer) As String
        Dim list As New List(Of String)(parts)

        While list.Count <= slot
            list.Add("")
        End While

        For i As Integer = 0 To list.Count - 1
            If i <> slot AndAlso IsNumeric(list(i)) AndAlso CInt(list(i)) = pk Then
                list(i) = ""
            End If
        Next

        list(slot) = pk.ToString
        Return String.Join(",", list.ToArray)
    End Function

    ''' <summary>
    ''' Checks that the attendant is in at least one of the notify groups the
    ''' connection accepts. Each comma-separated entry is trimmed and blank entries
    ''' are ignored; an empty filter on the connection allows every group.
    ''' </summary>
    Private Sub CheckNotifyGroupOverlap(ByVal ua As UserAvailable)
        If Me._nmcon Is Nothing Then
            Me._rep.Add("usr.groupfilter", CAT_USER, "Connection notify-group filter",
                        MobileCheckStatus.Skipped,
                        "Skipped - no mobile app connection was supplied.",
                        "", "", Nothing)
            Exit Sub
        End If
        ' A blank or Nothing filter allows every group, so it passes without reading the
        ' attendant's groups.
        Dim cf As String = If(Me._nmcon.NotifyGroups, "").Trim
        If cf = "" Then
            Me._rep.Add("usr.groupfilter", CAT_USER, "Connection notify-group filter",
                        MobileCheckStatus.Pass,
                        "The connection is not filtered by notify group - all groups are allowed.",
                        "", "", Nothing)
            Exit Sub
        End If

        ' Each entry is trimmed and blank entries are dropped; for example, " A, ,B " becomes [A,
        ' B].
        Dim connectionGroups As List(Of String) = (
            From s As String In cf.Split(","c)
            Where s.Trim <> ""
            Select s.Trim).ToList
        Dim mine As List(Of String) = (
            From s As String In If(ua.NotifyGroups, "").Split(","c)
            Where s.Trim <> ""
            Select s.Trim).ToList

        ' An attendant with no groups only warns, because the remedy is to assign a group rather
        ' than to change the connection.
        If mine.Count = 0 Then
            Me._rep.Add("usr.groupfilter", CAT_USER, "Connection notify-group filter",
                        MobileCheckStatus.Warn,
                        "The connection only accepts notify groups " & cf & ", but the attendant has no notify groups assigned.",
                        "Assign the attendant at least one of the groups the connection allows.",
                        "", Nothing)
        ElseIf connectionGroups.Intersect(mine).Any Then
            ' Intersect compares the trimmed names exactly, so "a" and "A" are different groups.
            Me._rep.Add("usr.groupfilter", CAT_USER, "Connection notify-group filter",
                        MobileCheckStatus.Pass,
                        "Connection allows groups " & cf &
                        "; attendant is in " & ua.NotifyGroups & ".",
                        "", "", Nothing)
        Else
            Me._rep.Add("usr.groupfilter", CAT_USER, "Connection notify-group filter",
                        MobileCheckStatus.Fail,
                        "The connection only accepts notify groups " & cf &
                        ", and the attendant is in " & ua.NotifyGroups & " - no overlap.",
                        "Nothing will ever be sent to this handset down this connection. Either widen the connection's notify group filter or add the attendant to one of its groups.",
                        "", Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Links a ServiceDevices row to a user. Returns False with the reason in serr
    ''' when the update fails.
    ''' </summary>
    Private Function RestoreDeviceUser(ByVal devicePk As Integer, ByVal userPk As Integer,
                                       ByRef serr As String) As Boolean
        ' Writes NMUser_ID with one SQL UPDATE rather than through the device object. The owner
        ' repair in CheckUserWiring is its only caller.
        serr = ""

        Try
            Dim ok As Boolean = ServiceDevice.DB.PerformsqlNonquery(
             "UPDATE ServiceDevices SET NMUser_ID = " & userPk &
             " WHERE ServiceDevice_ID = " & devicePk)
            ' A False result from PerformsqlNonquery becomes a generic reason; an exception
            ' becomes its own message.
            If Not ok Then serr = "The database rejected the update."
            Return ok
        Catch ex As Exception
            serr = ex.Message
            Return False
        End Try
    End Function

#End Region

#Region "Heartbeat group"

    Private Sub CheckHeartbeat()
        ' Judges this handset's latest heartbeat, then the whole fleet's, against one window.
        If Me._sd Is Nothing Then Exit Sub

        ' The window is the connection's timeout, or 180 seconds when there is no connection or
        ' the timeout is not positive.
        Dim hbWindow As Integer = If(Me._nmcon Is Nothing, 180, Me._nmcon.AppHeartbeatTimeOutSeconds)
        If hbWindow <= 0 Then hbWindow = 180

        Dim dt As DataTable = Me.Query(
         "SELECT MAX(WriteTime) AS LastBeat FROM MobileHeartbeats " &
         " WHERE ServiceDevice_ID = " & Me._sd.PrimaryKey)

        ' MAX over no rows returns one NULL row, which is the usual "never beat" case.
        If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("LastBeat")) Then
            Me._rep.Add("hb.device", CAT_HEARTBEAT, "Handset heartbeat", MobileCheckStatus.Info,
                        "This handset has never written a heartbeat.",
                        "This affects the online/offline flag only - it does not stop pushes. The handset answers the heartbeat by calling sp_Heartbeat through the push API. If the live push test below passes, the handset is reachable and this is a reporting issue rather than a delivery one.",
                        "", Nothing)
        Else
            Dim lastBeat As DateTime = CDate(dt.Rows(0)("LastBeat"))
            ' Age is measured against this machine's clock, while WriteTime was written by the
            ' database side.
            Dim age As Double = Now.Subtract(lastBeat).TotalSeconds

            ' Within the window, inclusive, passes. For example, with a 180s window and a beat
            ' 200s old, the entry is Info and reads "3 minutes" through FormatAge.
            If age <= hbWindow Then
                Me._rep.Add("hb.device", CAT_HEARTBEAT, "Handset heartbeat", MobileCheckStatus.Pass,
                            "Last heartbeat " & CInt(age) & "s ago (" & lastBeat.ToString("yyyy-MM-dd HH:mm:ss") &
                            "), inside the " & hbWindow & "s window.", "", "", Nothing)
            Else
                Me._rep.Add("hb.device", CAT_HEARTBEAT, "Handset heartbeat", MobileCheckStatus.Info,
                            "Last heartbeat was " & FormatAge(age) & " ago (" & lastBeat.ToString("yyyy-MM-dd HH:mm:ss") &
                            "), outside the " & hbWindow & "s window.",
                            "This makes the handset read offline, but it does not stop pushes - check the live push test below for whether delivery actually works. If pushes do work, the handset simply is not calling sp_Heartbeat any more.",
                            "", Nothing)
            End If
        End If

        ' Counts every mobile device, and counts as live those whose newest heartbeat is under
        ' hbWindow seconds old.
        Dim fleet As DataTable = Me.Query(
         "SELECT COUNT(*) AS Total, " &
         "SUM(CASE WHEN h.LastBeat IS NOT NULL AND DATEDIFF(second, h.LastBeat, GETDATE()) < " & hbWindow &
         " THEN 1 ELSE 0 END) AS Live " &
         "FROM (SELECT sd.ServiceDevice_ID, " &
         "             (SELECT MAX(WriteTime) FROM MobileHeartbeats m WHERE m.ServiceDevice_ID = sd.ServiceDevice_ID) AS LastBeat " &
         "        FROM ServiceDevices sd WHERE sd.DeviceType = " & DeviceTypes.MobileApp & ") h")

        If fleet IsNot Nothing AndAlso fleet.Rows.Count > 0 Then
            Dim total As Integer = ToInt(fleet.Rows(0)("Total"))
            Dim live As Integer = ToInt(fleet.Rows(0)("Live"))

            ' With no mobile devices at all, no fleet entry is added.
            If total <> 0 Then
                ' No live devices is Info with an explanation from ExplainDeadHeartbeat; otherwise
                ' the entry passes with the live count.
                If live = 0 Then
                    Me._rep.Add("hb.fleet", CAT_HEARTBEAT, "Fleet heartbeat", MobileCheckStatus.Info,
                                "None of the " & total & " mobile devices has a current heartbeat.",
                                "Site-wide rather than specific to this handset, and it does not stop pushes - every mobile device will simply read offline. " &
                                ExplainDeadHeartbeat(total),
                                "", Nothing)
                    Exit Sub
                End If

                Me._rep.Add("hb.fleet", CAT_HEARTBEAT, "Fleet heartbeat", MobileCheckStatus.Pass,
                            live & " of " & total & " mobile devices have a current heartbeat" &
                            If(live < total, " - the rest are handsets that are switched off or signed out.", "."),
                            "", "", Nothing)
            End If
        End If
    End Sub

    Private Function ExplainDeadHeartbeat(ByVal totalDevices As Integer) As String
        ' Counts only mobile rows with a non-empty token, and how many of them have
        ' IgnoreOnlineStatus ticked.
        Dim dt As DataTable = Me.Query(
         "SELECT COUNT(*) AS Registered, " &
         "      SUM(CASE WHEN ISNULL(IgnoreOnlineStatus,0) = 1 THEN 1 ELSE 0 END) AS Ignored " &
         " FROM ServiceDevices WHERE DeviceType = " & DeviceTypes.MobileApp &
         "   AND ISNULL(AppDeviceToken, '') <> ''")

        Dim registered As Integer = 0
        Dim ignored As Integer = 0
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            registered = ToInt(dt.Rows(0)("Registered"))
            ignored = ToInt(dt.Rows(0)("Ignored"))
        End If

        ' Chooses among three explanations. For example, 4 registered with 4 ignored gives the
        ' long first text; 4 with 1 ignored gives the second; 4 with none ignored gives the third.
        If registered > 0 AndAlso ignored = registered Then
            Return "ONE OF THREE KNOWN CAUSES: every registered handset (" & registered & " of " & registered &
             " with a token) has 'Ignore Online Status' ticked. The heartbeat roster is built with GetDevices(..., True), " &
             "which excludes exactly those devices - so the roster comes out empty, the service skips the heartbeat POST " &
             "altogether, and no handset is ever pinged. That is why nothing has written MobileHeartbeats. It is " &
             "self-perpetuating: the ticks were most likely added because devices read offline, and the ticks are what " &
             "keep them offline. Pushes are unaffected either way, so there is no urgency. NOTE: two other independent " &
             "faults produce the identical symptom, so fixing this one alone may not restore heartbeats: the roster is " &
             "also empty whenever no signed-in attendant has a mobile device in slot 5 of their sign-in record, and the " &
             "handset app replies to a blank URL after any app process restart. Check the MOBILE_ROSTER lines in the " &
             "service log - they now say which of the two server-side cases applies. If you do want online status " &
             "working, untick it on ONE handset first (there is a fix button on the device check above), confirm a " &
             "heartbeat starts arriving, and only then do the rest - while the tick is off and no heartbeat arrives, " &
             "that device counts as offline, which can stop calls routing to an attendant whose only device is a handset."
        ElseIf ignored > 0 Then
            ' Port 8000 is shown when there is no connection to compute the heartbeat port from.
            Return ignored & " of the " & registered & " registered handset(s) have 'Ignore Online Status' ticked and " &
             "are deliberately left out of the heartbeat roster. For the rest, check that the SelbeNor service is " &
             "running, that the heartbeat API on port " &
             If(Me._nmcon Is Nothing, 8000, PushApiProbe.EffectiveHeartbeatPort(Me._nmcon)) &
             " is up, and that the app still calls sp_Heartbeat."
        Else
            Return "Check that the SelbeNor service is running, that the heartbeat API on port " &
             If(Me._nmcon Is Nothing, 8000, PushApiProbe.EffectiveHeartbeatPort(Me._nmcon)) &
             " is up, and that the app still calls sp_Heartbeat."
        End If
    End Function

#End Region

#Region "Database group"

    Private Sub CheckStoredProcedures()
        ' Lists the stored procedures that INFORMATION_SCHEMA.ROUTINES reports for the current
        ' database.
        Dim dt As DataTable = Me.Query(
         "SELECT ROUTINE_NAME FROM INFORMATION_SCHEMA.ROUTINES " &
         " WHERE ROUTINE_TYPE = 'PROCEDURE'")

        ' A Nothing table is Skipped rather than Fail, and the token lookup is not run.
        If dt Is Nothing Then
            Me._rep.Add("db.procs", CAT_DB, "Mobile stored procedures", MobileCheckStatus.Skipped,
                        "Could not read the procedure list from the database.", "", "", Nothing)
            Exit Sub
        End If

        ' Case-insensitive, so sp_heartbeat and sp_Heartbeat count as the same procedure.
        Dim present As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each R As DataRow In dt.Rows
            present.Add(R("ROUTINE_NAME").ToString)
        Next

        ' Missing names keep the order of RequiredProcs.
        Dim missing As List(Of String) = RequiredProcs.Where(Function(p) Not present.Contains(p)).ToList

        If missing.Count = 0 Then
            Me._rep.Add("db.procs", CAT_DB, "Mobile stored procedures", MobileCheckStatus.Pass,
                        "All " & RequiredProcs.Length & " procedures the push API uses are present.", "", "", Nothing)
        Else
            Me._rep.Add("db.procs", CAT_DB, "Mobile stored procedures", MobileCheckStatus.Fail,
                        "Missing from this database: " & String.Join(", ", missing.ToArray),
                        "The push API calls these by name. Run the mobile app database upgrade script against this database - the API cannot work without them.",
                        "", Nothing)
        End If

        ' The lookup is passed the same set, so it can skip cleanly when sp_GetAppDeviceToken
        ' itself is missing.
        CheckTokenLookup(present)
    End Sub

    ''' <summary>
    ''' Runs the same token lookup the push API runs and compares its answer with
    ''' the token on the device row.
    ''' </summary>
    Private Sub CheckTokenLookup(ByVal present As HashSet(Of String))
        If Me._sd Is Nothing Then Exit Sub

        If Not present.Contains("sp_GetAppDeviceToken") Then
            Me._rep.Add("db.tokenlookup", CAT_DB, "Token lookup used by the push API", MobileCheckStatus.Skipped,
                        "Skipped - sp_GetAppDeviceToken does not exist in this database.", "", "", Nothing)
            Exit Sub
        End If

        Dim dt As DataTable
        Try
            ' The exception is caught here, so a failing procedure produces a specific Fail entry
            ' instead of a generic section error.
            dt = Me.Query("EXEC sp_GetAppDeviceToken @CurrentDeviceId = " & Me._sd.PrimaryKey)
        Catch ex As Exception
            Me._rep.Add("db.tokenlookup", CAT_DB, "Token lookup used by the push API", MobileCheckStatus.Fail,
                        "sp_GetAppDeviceToken @CurrentDeviceId = " & Me._sd.PrimaryKey & " threw: " & ex.Message,
                        "The push API runs this same call for every push. While it throws, this handset cannot be sent anything.",
                        "", Nothing)
            Exit Sub
        End Try

        ' No rows fails, because the push API treats that as an unknown token.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Me._rep.Add("db.tokenlookup", CAT_DB, "Token lookup used by the push API", MobileCheckStatus.Fail,
                        "sp_GetAppDeviceToken returned no rows for ServiceDevice_ID " & Me._sd.PrimaryKey & ".",
                        "This is exactly what makes the push API answer 'Device token is not found' and drop the notification. Re-register the app on this handset. If the device row does have a token, the procedure's own filters (allocation, user link, sign-in state) are excluding this row - the other checks in this report say which.",
                        "", Nothing)
            Exit Sub
        End If

        Dim tok As String = ""
        ' Takes the first column whose name contains "token", in any case, from the first row.
        For Each col As DataColumn In dt.Columns
            If col.ColumnName.IndexOf("token", StringComparison.OrdinalIgnoreCase) >= 0 Then
                tok = dt.Rows(0)(col).ToString
                Exit For
            End If
        Next

        ' A result with no such column, or an empty value, only warns and lists the returned
        ' columns.
        If tok = "" Then
            Me._rep.Add("db.tokenlookup", CAT_DB, "Token lookup used by the push API", MobileCheckStatus.Warn,
                        "sp_GetAppDeviceToken returned " & dt.Rows.Count & " row(s) but no readable token column.",
                        "Columns returned: " & String.Join(", ", (From c As DataColumn In dt.Columns Select c.ColumnName).ToArray),
                        "", Nothing)
            Exit Sub
        End If

        ' A Nothing token on the device row counts as "". Both values are shown masked.
        If tok <> If(Me._sd.AppDeviceToken, "") Then
            Me._rep.Add("db.tokenlookup", CAT_DB, "Token lookup used by the push API", MobileCheckStatus.Fail,
                        "The push API will use a different token from the one on this device row." & ControlChars.CrLf &
                        "           device row : " & MobileTokenRules.Mask(Me._sd.AppDeviceToken) & ControlChars.CrLf &
                        "           API lookup : " & MobileTokenRules.Mask(tok),
                        "The notification is going to whichever handset owns the API's token, not this one. This normally means duplicate device rows - see the duplicate token check.",
                        "", Nothing)
            Exit Sub
        End If

        Me._rep.Add("db.tokenlookup", CAT_DB, "Token lookup used by the push API", MobileCheckStatus.Pass,
                    "sp_GetAppDeviceToken returns the same token as the device row: " & MobileTokenRules.Mask(tok),
                    "", "", Nothing)
    End Sub

#End Region

#Region "Server logs group"

    Private Sub CheckServerLogs()
        ' The push API log is in the "API" folder and the heartbeat log in "API Push"; both use
        ' the same folder search.
        ScanServerLog("push", "Push API log", "API")
        ScanServerLog("hb", "Heartbeat API log", "API Push")
    End Sub

    Private Sub ScanServerLog(ByVal idPrefix As String, ByVal label As String, ByVal folderName As String)
        ' "" means no folder was found by any of the three lookups in FindServerLogFolder.
        Dim folder As String = FindServerLogFolder(folderName)
        If folder = "" Then
            Me._rep.Add(idPrefix & ".log", CAT_LOGS, label, MobileCheckStatus.Skipped,
                        "Could not locate the server's log folder. Looked for '" & folderName & "' under " &
                        DefaultServerRoot & " locally and on \\" &
                        If(Me._nmcon Is Nothing, "?", Me._nmcon.IPAddress) & "\c$.",
                        "Set the server log path on this screen to read the push server's own log, which is the definitive record of what Firebase said.",
                        "", Nothing)
            Exit Sub
        End If

        ' Today's file name uses the month-day-year order of the server's log naming.
        Dim logFile As String = Path.Combine(folder, "PushSendLog_" & Now.ToString("MM-dd-yyyy") & ".txt")

        ' Without today's file, the newest PushSendLog_*.txt by last write time is read instead.
        If Not File.Exists(logFile) Then
            Try
                Dim newest As FileInfo = New DirectoryInfo(folder).GetFiles("PushSendLog_*.txt").OrderByDescending(
                 Function(f) f.LastWriteTime).FirstOrDefault
                If newest Is Nothing Then
                    Me._rep.Add(idPrefix & ".log", CAT_LOGS, label, MobileCheckStatus.Info,
                                "No PushSendLog files in " & folder & ".", "", "", Nothing)
                    Exit Sub
                End If
                logFile = newest.FullName
            Catch ex As Exception
                Me._rep.Add(idPrefix & ".log", CAT_LOGS, label, MobileCheckStatus.Skipped,
                            "Could not list " & folder & ": " & ex.Message, "", "", Nothing)
                Exit Sub
            End Try
        End If

        Dim lines As List(Of String)
        Try
            ' Reads with sharing, because the server may still have the file open.
            lines = ReadAllLinesShared(logFile)
        Catch ex As Exception
            Me._rep.Add(idPrefix & ".log", CAT_LOGS, label, MobileCheckStatus.Skipped,
                        "Could not read " & logFile & ": " & ex.Message, "", "", Nothing)
            Exit Sub
        End Try

        ' Without a device the marker has no number, and the filter below keeps every line.
        Dim marker As String = """ServiceDeviceID"":" & If(Me._sd Is Nothing, "", Me._sd.PrimaryKey.ToString)

        ' Spaces are removed from both sides before matching, and (?!\d) stops device 12 from
        ' matching 123. The MessageId form is a second match on the raw line.
        Dim mine As List(Of String) = lines.Where(
         Function(l) Me._sd Is Nothing OrElse
                     Regex.IsMatch(l.Replace(" ", ""), Regex.Escape(marker.Replace(" ", "")) & "(?!\d)", RegexOptions.IgnoreCase) OrElse
                     Regex.IsMatch(l, Regex.Escape("MessageId: " & Me._sd.PrimaryKey) & "(?!\d)", RegexOptions.IgnoreCase)).ToList

        ' Any line with one of these four phrases counts as an error, for any device.
        Dim errors As List(Of String) = lines.Where(
         Function(l) l.IndexOf("FirebaseException", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                     l.IndexOf("failed after retries", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                     l.IndexOf("ExceptionMessage", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                     l.IndexOf("retrying", StringComparison.OrdinalIgnoreCase) >= 0).ToList

        Dim sb As New StringBuilder
        sb.Append("Read " & Path.GetFileName(logFile) & " (" & lines.Count & " lines) from " & folder & ".")

        If errors.Count > 0 Then
            sb.AppendLine()
            sb.AppendLine("           Last errors reported by the server:")
            ' Shows the last ServerLogLines error lines. For example, 12 errors with a limit of 5
            ' skips 7 and shows the last 5.
            For Each ln As String In errors.Skip(Math.Max(0, errors.Count - Me._opt.ServerLogLines))
                sb.AppendLine("           " & Truncate(ln.Trim, 300))
            Next

            Dim verdict As FcmErrorAdvice.Verdict = Nothing
            ' Searches newest first, so the advice matches the most recent recognised Firebase
            ' error.
            For i As Integer = errors.Count - 1 To 0 Step -1
                verdict = FcmErrorAdvice.Match(errors(i))
                If verdict IsNot Nothing Then Exit For
            Next

            Dim advice As String
            If verdict Is Nothing Then
                advice = "These lines are the push server's own account of what Firebase said. Read them for the exact reason."
            Else
                advice = "Firebase reported " & verdict.Code & " - " & verdict.Meaning & ControlChars.CrLf & verdict.Advice
            End If

            ' A transient error is Info; any other error, recognised or not, is Warn. While errors
            ' are present, the device's own lines are not listed.
            Me._rep.Add(idPrefix & ".log", CAT_LOGS, label,
                        If(verdict IsNot Nothing AndAlso verdict.Transient, MobileCheckStatus.Info, MobileCheckStatus.Warn),
                        sb.ToString, advice, "", Nothing)
            Exit Sub
        End If

        ' Only reached when there are no error lines; a device with no lines today is Info.
        If Me._sd IsNot Nothing Then
            If mine.Count = 0 Then
                sb.AppendLine()
                sb.Append("           No entries at all for ServiceDevice_ID " & Me._sd.PrimaryKey & " today.")
                Me._rep.Add(idPrefix & ".log", CAT_LOGS, label, MobileCheckStatus.Info, sb.ToString,
                            "The server has not been asked to send anything to this device today. If a real call should have reached this handset and there is still no entry here, the break is upstream of the push server - in routing or call assignment, not in Firebase.",
                            "", Nothing)
                Exit Sub
            End If

            sb.AppendLine()
            sb.AppendLine("           Last entries for this device:")
            ' Lists the last ServerLogLines lines for this device, each trimmed and cut to 300
            ' characters.
            For Each ln As String In mine.Skip(Math.Max(0, mine.Count - Me._opt.ServerLogLines))
                sb.AppendLine("           " & Truncate(ln.Trim, 300))
            Next
        End If

        Me._rep.Add(idPrefix & ".log", CAT_LOGS, label, MobileCheckStatus.Pass, sb.ToString, "", "", Nothing)
    End Sub

    Private Function FindServerLogFolder(ByVal folderName As String) As String
        ' The override is tried first: the folder itself if it exists, even without the named
        ' subfolder, then the named subfolder under it. So an existing override makes both scans
        ' read the same folder.
        If Me._opt.ServerLogPathOverride <> "" Then
            Dim root As String = Me._opt.ServerLogPathOverride
            If Directory.Exists(root) Then Return root

            Dim underRoot As String = Path.Combine(root, folderName)
            If Directory.Exists(underRoot) Then Return underRoot
        End If

        ' Next the default install path on this machine.
        Dim localFolder As String = Path.Combine(DefaultServerRoot, folderName)
        If Directory.Exists(localFolder) Then Return localFolder

        ' Last, the server's administrative c$ share at the connection address.
        If Me._nmcon IsNot Nothing AndAlso If(Me._nmcon.IPAddress, "").Trim <> "" Then
            Try
                ' For example, "API" becomes \\<IPAddress>\c$\Program Files
                ' (x86)\SelbeNor\SelbeNor App\API.
                Dim unc As String = "\\" & Me._nmcon.IPAddress & "\c$\" &
                                    DefaultServerRoot.Replace("C:\", "") & "\" & folderName
                If Directory.Exists(unc) Then Return unc
            Catch
            End Try
        End If

        ' "" tells ScanServerLog to add a Skipped entry that names where it looked.
        Return ""
    End Function

    ''' <summary>
    ''' Reads a log file that the server may still have open for writing.
    ''' </summary>
    Private Shared Function ReadAllLinesShared(ByVal path As String) As List(Of String)
        Dim lines As New List(Of String)

        ' FileShare.ReadWrite lets the file open while the server holds it for writing; lines are
        ' read one by one until the end of the stream.
        Using fs As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using sr As New StreamReader(fs)
                While Not sr.EndOfStream
                    lines.Add(sr.ReadLine)
                End While
                Return lines
            End Using
        End Using
    End Function

#End Region

#Region "Firebase group"

    Private Sub CheckFirebase()
        ' Three stages in order: load credentials, authenticate, then validate tokens. A problem
        ' in either of the first two ends the group with a Skipped entry.
        Dim probe As New FirebaseProbe
        Dim problem As String = probe.LoadCredentials(If(Me._nmcon Is Nothing, "", Me._nmcon.IPAddress),
                                                      Me._opt.ServerLogPathOverride)
        ' LoadCredentials returns "" on success and the reason otherwise.
        If problem <> "" Then
            Me._rep.Add("fb.creds", CAT_FIREBASE, "Firebase credentials", MobileCheckStatus.Skipped, problem,
                        "Without the service account file the token cannot be validated against Firebase. Set the server log path on this screen to the folder holding firebase-service-account-file.json to enable these checks.",
                        "", Nothing)
            Exit Sub
        End If

        Me._rep.Add("fb.creds", CAT_FIREBASE, "Firebase credentials", MobileCheckStatus.Pass,
                    "Project '" & probe.ProjectId & "' as " & probe.ClientEmail & "  (from " & probe.CredentialPath & ")",
                    "", "", Nothing)

        Me.Report("Authenticating to Firebase...")
        ' Authentication failure is Skipped, not Fail, because it only shows this workstation
        ' cannot reach Firebase.
        problem = probe.Authenticate
        If problem <> "" Then
            Dim verdict As FcmErrorAdvice.Verdict = FcmErrorAdvice.Match(problem)
            Dim detail As String = problem
            ' The connectivity diagnosis is best effort; if it throws, the original problem text
            ' is shown alone.
            Try
                Me.Report("Diagnosing the connection to Firebase...")
                detail = detail & ControlChars.CrLf & FirebaseProbe.DiagnoseConnectivity
            Catch
            End Try

            Dim advice As String
            If verdict IsNot Nothing Then
                advice = verdict.Advice
            Else
                advice = "This machine cannot reach Firebase, so the token cannot be validated from here. It does NOT by itself mean pushes are broken - the push server makes the real calls and may well have access this workstation does not." &
                         ControlChars.CrLf & NetworkDiagnostics.EgressRequirements & ControlChars.CrLf &
                         "           If the push server is also being blocked, every push at this site fails and the server's PushSendLog will be full of Firebase errors - worth checking there next."
            End If

            Me._rep.Add("fb.auth", CAT_FIREBASE, "Firebase authentication", MobileCheckStatus.Skipped,
                        detail, advice, "", Nothing)
            Exit Sub
        End If

        Me._rep.Add("fb.auth", CAT_FIREBASE, "Firebase authentication", MobileCheckStatus.Pass,
                    "Signed in to the Firebase Cloud Messaging API for project '" & probe.ProjectId & "'.",
                    "", "", Nothing)

        ' This device's token is checked first, so its "fb.token" entry exists before the live
        ' push test reads it.
        CheckThisDeviceToken(probe)
        CheckFleetTokens(probe)
    End Sub

    Private Sub CheckThisDeviceToken(ByVal probe As FirebaseProbe)
        ' Without a device no "fb.token" entry is added.
        If Me._sd Is Nothing Then Exit Sub

        If Not MobileTokenRules.IsUsable(Me._sd.AppDeviceToken) Then
            Me._rep.Add("fb.token", CAT_FIREBASE, "Token accepted by Firebase", MobileCheckStatus.Skipped,
                        "Skipped - there is no usable token on this device to validate.", "", "", Nothing)
            Exit Sub
        End If

        Me.Report("Asking Firebase to validate this handset's token...")
        Dim verdict As FirebaseProbe.TokenVerdict = probe.ValidateToken(Me._sd.AppDeviceToken)

        ' A transport failure is Skipped, because it says nothing about the token.
        If Not verdict.Answered Then
            Me._rep.Add("fb.token", CAT_FIREBASE, "Token accepted by Firebase", MobileCheckStatus.Skipped,
                        "Could not reach Firebase: " & verdict.TransportError, "", "", Nothing)
            Exit Sub
        End If

        If verdict.Ok Then
            Me._rep.Add("fb.token", CAT_FIREBASE, "Token accepted by Firebase", MobileCheckStatus.Pass,
                        "Firebase accepted this token as live and belonging to project '" & probe.ProjectId &
                        "'. Delivery failures are therefore not a token problem - the handset is simply switched off, offline, or nobody has tapped the alert.",
                        "", "", Nothing)
            Exit Sub
        End If

        ' The error code is taken from Firebase's raw reply, and verdict.Error_ supplies meaning
        ' and advice when recognised; otherwise a generic re-register message is used.
        Dim code As String = FirebaseProbe.ExtractFcmErrorCode(verdict.RawBody)
        Dim advice As FcmErrorAdvice.Verdict = verdict.Error_

        Me._rep.Add("fb.token", CAT_FIREBASE, "Token accepted by Firebase", MobileCheckStatus.Fail,
                    "Firebase rejected this token" & If(code = "", "", " with " & code) &
                    " (HTTP " & verdict.HttpStatus & ")." &
                    If(advice Is Nothing, "", ControlChars.CrLf & "           " & advice.Meaning) &
                    ControlChars.CrLf & "           Firebase said: " & Truncate(verdict.RawBody, 300),
                    If(advice Is Nothing, "Firebase will not deliver to this handset. Re-register the app on it.", advice.Advice),
                    "", Nothing)
    End Sub

    Private Sub CheckFleetTokens(ByVal probe As FirebaseProbe)
        ' Samples at most MaxFleetTokenChecks mobile devices in name order, so rows later in the
        ' alphabet are not validated.
        Dim dt As DataTable = Me.Query(
         "SELECT TOP " & MaxFleetTokenChecks & " ServiceDevice_ID, DeviceName, AppDeviceToken " &
         " FROM ServiceDevices WHERE DeviceType = " & DeviceTypes.MobileApp & " ORDER BY DeviceName")

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub

        Dim accepted As Integer = 0
        Dim noToken As New List(Of String)
        Dim rejected As New List(Of String)
        Dim unreachable As Integer = 0
        Dim checkedCount As Integer = 0

        For Each R As DataRow In dt.Rows
            Dim pk As Integer = ToInt(R("ServiceDevice_ID"))
            Dim name As String = R("DeviceName").ToString & " (#" & pk & ")"
            Dim tok As String = R("AppDeviceToken").ToString

            ' Rows without a usable token are listed but never sent to Firebase.
            If Not MobileTokenRules.IsUsable(tok) Then
                noToken.Add(name)
            Else
                checkedCount += 1
                ' The counter covers only validated rows, while the total is every row, so the
                ' count can end below the total.
                Me.Report("Validating handset tokens with Firebase - " & checkedCount & " of " & dt.Rows.Count & "...")

                ' Three outcomes per token: unreachable, accepted, or rejected with its code or
                ' HTTP status.
                Dim verdict As FirebaseProbe.TokenVerdict = probe.ValidateToken(tok)
                If Not verdict.Answered Then
                    unreachable += 1
                ElseIf verdict.Ok Then
                    accepted += 1
                Else
                    Dim code As String = FirebaseProbe.ExtractFcmErrorCode(verdict.RawBody)
                    rejected.Add(name & " - " & If(code = "", "rejected (HTTP " & verdict.HttpStatus & ")", code))
                End If
            End If
        Next

        Dim sb As New StringBuilder
        ' The denominator leaves out unreachable and tokenless rows. For example, 10 rows with 2
        ' tokenless, 1 unreachable, 6 accepted and 1 rejected reads "6 of 7".
        sb.Append(accepted & " of " & (accepted + rejected.Count) & " validated token(s) accepted by Firebase.")

        If noToken.Count > 0 Then
            sb.AppendLine()
            sb.Append("           " & noToken.Count & " device(s) have no token - expected for spare rows that no handset has registered against: " &
                      Truncate(String.Join(", ", noToken.ToArray), 300))
        End If

        If unreachable > 0 Then
            sb.AppendLine()
            sb.Append("           " & unreachable & " could not be checked - Firebase unreachable partway through.")
        End If

        If rejected.Count > 0 Then
            sb.AppendLine()
            sb.AppendLine("           Rejected by Firebase:")
            For Each line As String In rejected
                sb.AppendLine("           - " & line)
            Next
        End If

        ' Passes whenever nothing was rejected, even if some tokens could not be checked.
        If rejected.Count = 0 Then
            Me._rep.Add("fb.fleet", CAT_FIREBASE, "Fleet token health", MobileCheckStatus.Pass,
                        sb.ToString, "", "", Nothing)
            Exit Sub
        End If

        Me._rep.Add("fb.fleet", CAT_FIREBASE, "Fleet token health", MobileCheckStatus.Fail, sb.ToString,
                    "Each handset listed above will silently receive nothing until its app is re-registered. SENDER_ID_MISMATCH means that handset is running an app built against a different Firebase project and needs the correct build installed.",
                    "", Nothing)
    End Sub

#End Region

End Class

End Namespace
