' Holds the live push test and the checks on sign-in assignments, notify event types and
' acknowledgement history, sharing the class fields (_rep, _nmcon, _sd, _opt) and helpers (Query,
' ToInt, Truncate, Report) with the other check groups. CheckLivePush builds a notification with
' the production OutputStringBuilder, posts it, and passes the resulting MobileAppMessages row to
' WaitForHandsetReply. That method polls the row's Status and reads the Firebase entries the
' earlier checks put in the report. The event-type check offers a repair that coerces stored
' MobileEventType values through MobileEventTypeRules, and FormatAge and DescribeStatus turn
' numbers into message text.
Imports System.Text
Imports CodeRepository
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
    ''' Both a device and a connection are needed: the builder addresses the device, and the URL
    ''' comes from the connection.
    ''' </summary>
    Private Sub CheckLivePush()
        If Me._sd Is Nothing OrElse Me._nmcon Is Nothing Then
            Me._rep.Add("live.skip", CAT_LIVE, CAT_LIVE, MobileCheckStatus.Skipped,
                 "Skipped - a connection and a device are both needed.", "", "", Nothing)
            Exit Sub
        End If

        ' The same builder the service uses, so a fault in building real pushes shows up here.
        Dim builder As _Connections.Targets.Mobile.WebclientMobileConnection.OutputStringBuilder
        builder = New _Connections.Targets.Mobile.WebclientMobileConnection.OutputStringBuilder

        Dim Body As String

        Try
            ' A throwaway event with key 0 and MobileEventType 0, built in memory only.
            Dim ne As New NotifyEvent
            ne.PrimaryKey = 0
            ne.NotName = "SelbeNor Diagnostics"
            ne.MobileEventType = 0

            builder.ServiceDevice = Me._sd
            builder.Notifyevent = ne
            builder.Machine_IDString = ""
            ' The time in the message lets the person holding the handset tell this alert apart
            ' from earlier test alerts.
            builder.msg = "SelbeNor diagnostics test " & Now.ToString("HH:mm:ss")

            ' BuildUrl comes before BuildRequest, and the POST below uses the builder.url left by
            ' this call.
            builder.BuildUrl(Me._nmcon)
            Body = builder.BuildRequest
        Catch ex As Exception
            Me._rep.Add("live.build", CAT_LIVE, "Build test notification",
                 MobileCheckStatus.Fail,
                 "The production payload builder threw: " & ex.Message,
                 "This is the same code the service uses for every push, so this exception is very likely the live fault. Note that it is normally swallowed silently.",
                 "", Nothing)
            Exit Sub
        End Try

        Me._rep.Add("live.build", CAT_LIVE, "Build test notification",
             MobileCheckStatus.Pass,
             "Payload: " & Truncate(Body, 400), "", "", Nothing)

        ' Any result other than Ok fails, including an unreachable server, with the probe's
        ' diagnosis as advice.
        Dim Res As PushProbeResult = PushApiProbe.Post(builder.url, Body, PushApiProbe.DefaultTimeoutMs)
        If Not Res.Ok Then
            Me._rep.Add("live.send", CAT_LIVE, "Send to push API",
                 MobileCheckStatus.Fail,
                 "POST " & builder.url & " -> " & Res.StatusLine &
                 If(Res.Body = "", "", ControlChars.CrLf & "           body: " & Truncate(Res.Body, 400)),
                 Res.Diagnosis, "", Nothing)
            Exit Sub
        End If

        Me._rep.Add("live.send", CAT_LIVE, "Send to push API",
             MobileCheckStatus.Pass,
             "The push API accepted the notification (" & Res.StatusLine & ")" &
             If(Res.Body = "", ".", "  body: " & Truncate(Res.Body, 200)),
             "", "", Nothing)

        ' The reply is tracked through the MobileAppMessages row created for the
        ' test notification: its Status changes when the handset answers.
        If builder.mam Is Nothing OrElse builder.mam.PrimaryKey = 0 Then
            Me._rep.Add("live.reply", CAT_LIVE, "Handset reply",
                 MobileCheckStatus.Skipped,
                 "No MobileAppMessages row was created, so the reply cannot be tracked.",
                 "", "", Nothing)
            Exit Sub
        End If

        ' The wait needs only the key; it reads Status fresh from the database on each poll.
        WaitForHandsetReply(CInt(builder.mam.PrimaryKey))
    End Sub

    ''' <summary>
    ''' Polls the message row every 2 seconds until Status is non-zero or the deadline passes. A
    ''' 30-second wait makes about 15 polls; a wait of 0 or less makes none, so Status stays 0 and
    ''' the silent-handset warning is reported.
    ''' </summary>
    Private Sub WaitForHandsetReply(ByVal mamPk As Integer)
        Dim Start As DateTime = Now
        Dim Deadline As DateTime = Start.AddSeconds(Me._opt.WaitForReplySeconds)
        Dim Status As Integer = 0

        While Now < Deadline
            Me.Report("Waiting for the handset to answer - " &
                 CInt(Deadline.Subtract(Now).TotalSeconds) & "s left...")
            ' The sleep comes before each query, so the first look is already 2 seconds after the
            ' send.
            Threading.Thread.Sleep(2000)

            Dim dt As DataTable = Me.Query("SELECT Status FROM MobileAppMessages WHERE MobileAppMessage_ID = " & mamPk)
            ' A NULL Status is skipped and polling continues, the same as a 0.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso
               Not IsDBNull(dt.Rows(0)("Status")) Then

                Status = ToInt(dt.Rows(0)("Status"))
                If Status <> 0 Then Exit While
            End If
        End While

        ' Acknowledged - received and acted on.
        If (Status And 107) <> 0 Then
            Me._rep.Add("live.reply", CAT_LIVE, "Handset reply",
                 MobileCheckStatus.Pass,
                 "The handset received the notification and someone acted on it " &
                 "(Status = " & Status & " - " & DescribeStatus(Status) & "). The whole chain is working.",
                 "", "", Nothing)
            Exit Sub
        End If

        ' A Status with no acknowledgement bits is set by the server, not the phone,
        ' so it does not prove the handset received anything.
        If Status <> 0 Then
            Me._rep.Add("live.reply", CAT_LIVE, "Handset reply",
                 MobileCheckStatus.Warn,
                 "The test message ended with Status = " & Status & " (" & DescribeStatus(Status) & "), " &
                 "which is set by the server when a call is closed or times out - not by the handset.",
                 "This is not evidence of delivery. Nobody acted on the alert on the handset " &
                 "within " & Me._opt.WaitForReplySeconds & " seconds; something else closed the message out. " &
                 "Re-run with someone holding the phone and ready to press Accept.",
                 "", Nothing)
            Exit Sub
        End If

        ' Still waiting at the deadline: silence here is inconclusive, because the
        ' receipt depends on somebody acting on the alert within the window.
        Dim tokenCheck As MobileCheck = Me._rep.Checks.Where(
             Function(c) c.Id = "fb.token" OrElse c.Id = "fb.auth").OrderBy(
             Function(c) c.Severity).FirstOrDefault

        Dim msg As String =
             "This check only passes when someone presses Accept on the handset, so first make sure " &
             "somebody was holding it and tapped the alert."

        ' Three explanations: token confirmed live, token rejected, or token check unavailable. A
        ' Skipped or missing entry falls to the last one.
        If tokenCheck IsNot Nothing AndAlso tokenCheck.Id = "fb.token" AndAlso tokenCheck.Status = MobileCheckStatus.Pass Then
            msg &= ControlChars.CrLf & "Firebase has confirmed the token is live, so this is NOT a token or " &
                "registration problem. Either the alert was not tapped, or the handset did not receive it: " &
                "check it is switched on with data or wi-fi, that notifications are enabled for the app in " &
                "Android settings, and that battery optimisation is not killing the app in the background."
        ElseIf tokenCheck IsNot Nothing AndAlso tokenCheck.Status = MobileCheckStatus.Fail Then
            msg &= ControlChars.CrLf & "Firebase has already rejected this token (see the Firebase check " &
                "above) - that is why nothing arrived. Re-register the app on the handset."
        Else
            msg &= ControlChars.CrLf & "The Firebase token check could not run on this pass, so there is " &
                "no way to tell a dead token from a handset that is simply switched off or out of coverage. " &
                "Give this machine internet access and run the test again to get a definitive answer."
        End If
        ' Appended in every case, because queued test pushes can arrive together later.
        msg &= ControlChars.CrLf & "Note that Firebase queues notifications for an unreachable handset, so " &
            "any test pushes sent while it was offline will arrive together once it reconnects."

        Me._rep.Add("live.reply", CAT_LIVE, "Handset reply",
             MobileCheckStatus.Warn,
             "The push API accepted the notification but no reply arrived within " &
             Me._opt.WaitForReplySeconds & " seconds.", msg, "", Nothing)
    End Sub

    ''' <summary>
    ''' Decodes the AppStatusTypes flags into words.
    ''' </summary>
    Private Shared Function DescribeStatus(ByVal status As Integer) As String
        ' Lists every AppStatusTypes member except None whose bits are all set in status, with
        ' underscores shown as spaces; if none match it returns "unrecognised".
        Dim bits As New List(Of String)

        For Each t As AppStatusTypes In [Enum].GetValues(GetType(AppStatusTypes))
            If t <> AppStatusTypes.None AndAlso (status And CInt(t)) = CInt(t) Then
                bits.Add(t.ToString.Replace("_", " "))
            End If
        Next

        Return If(bits.Count = 0, "unrecognised", String.Join(" + ", bits.ToArray))
    End Function

#Region "User, availability and events"

    ''' <summary>
    ''' Finds signed-in attendants whose handset (slot 5 of the sign-in record)
    ''' cannot receive a push, and counts mobile device rows with no usable token.
    ''' GetAvailableDevices filters only on NMUser_ID = 0 or NULL, so unregistered
    ''' handsets are offered at sign-in alongside working ones.
    ''' </summary>
    Private Sub CheckDeadAssignments()

        ' token lookup for every mobile device, registered or not
        Dim tokenById As New Dictionary(Of Integer, String)
        ' Device names by key, for the messages; filled in the same pass as the token map.
        Dim aNameById As New Dictionary(Of Integer, String)

        ' Loads every mobile device, registered or not, so a slot can be classed as pointing at a
        ' missing row or at a tokenless one.
        Dim dt As DataTable = Me.Query(
         "SELECT ServiceDevice_ID, ISNULL(DeviceName,'') AS DeviceName, " &
         "      ISNULL(AppDeviceToken,'') AS Tok " &
         " FROM ServiceDevices WHERE DeviceType = " & DeviceTypes.MobileApp)
        If dt IsNot Nothing Then
            For Each R As DataRow In dt.Rows
                Dim k As Integer = ToInt(R("ServiceDevice_ID"))
                tokenById(k) = R("Tok").ToString
                aNameById(k) = R("DeviceName").ToString
            Next
        End If

        ' Only a signed-in attendant with a device in slot 5 matters.
        Dim bad As New List(Of String)
        Dim goodCount As Integer = 0

        ' Signed-in state comes from UserAvailUpdates rows with the Logged_In status, not from
        ' UserAvailables as in CheckUserWiring.
        dt = Me.Query(
         "SELECT ISNULL(u.NMUserName,'?') AS Attendant, ISNULL(uau.Devices,'') AS Devices " &
         " FROM UserAvailUpdates uau " &
         " LEFT JOIN NMUsers u ON u.NMUser_ID = uau.NMUser_ID " &
         "WHERE uau.LoginStatus = " & NMApp.Users.LoginStatus.Logged_In)
        If dt IsNot Nothing Then
            For Each R As DataRow In dt.Rows
                Dim d() As String = R("Devices").ToString.Split(","c)
                ' Lists with fewer than six items have no slot 5 and are ignored.
                If d.Length <= 5 Then Continue For

                Dim s As String = d(5).Trim
                If s = "" OrElse Not IsNumeric(s) Then Continue For  ' empty = no handset wanted

                Dim pk As Integer = CInt(s)
                Dim who As String = R("Attendant").ToString

                ' A key that is not in the map means the row is gone; a key that is present with
                ' an unusable token means the handset is unregistered.
                If Not tokenById.ContainsKey(pk) Then
                    bad.Add(who & " holds device #" & pk & ", whose ServiceDevices row no longer exists")
                ElseIf Not MobileTokenRules.IsUsable(tokenById(pk)) Then
                    bad.Add(who & " holds " & aNameById(pk) & " (#" & pk & "), which has no usable token - every alert sent to " & who & " is lost")
                Else
                    goodCount += 1
                End If
            Next
        End If

        ' Fail lists every bad attendant and adds how many others are correctly assigned.
        If bad.Count > 0 Then
            Me._rep.Add("usr.deadslot", CAT_USER, "Signed-in attendants with an unusable handset",
                 MobileCheckStatus.Fail,
                 bad.Count & " signed-in attendant(s) hold a mobile device that cannot receive a push:" & ControlChars.CrLf &
                 "  - " & String.Join(ControlChars.CrLf & "  - ", bad.ToArray) &
                 If(goodCount > 0, ControlChars.CrLf & goodCount & " other(s) are correctly assigned.", ""),
                 "The device row was reset when the handset re-registered onto a different row, or the " &
                 "attendant picked an unregistered handset at sign-in. The push API answers " &
                 "'Device token is not found', the alert is lost, there is no re-route, and the sign-in " &
                 "screen still shows a handset assigned. Sign the attendant out and back in, selecting the " &
                 "handset that is actually registered.", "", Nothing)
        Else
            Me._rep.Add("usr.deadslot", CAT_USER, "Signed-in attendants with an unusable handset",
                 MobileCheckStatus.Pass,
                 If(goodCount = 0, "No signed-in attendant currently holds a mobile device.",
                    "All " & goodCount & " signed-in attendant(s) holding a mobile device have a registered handset with a usable token."),
                 "", "", Nothing)
        End If

        ' How many mobile device rows have no usable token. Not itself a fault -
        ' spare, unregistered rows are created deliberately.
        Dim total As Integer = 0
        Dim dead As Integer = 0

        ' Counts every mobile row in the map; only the tokenless ones add to dead.
        For Each kv As KeyValuePair(Of Integer, String) In tokenById
            total += 1
            If Not MobileTokenRules.IsUsable(kv.Value) Then dead += 1
        Next

        ' Added only when at least one row has no usable token; nothing is added when all are
        ' registered.
        If dead > 0 Then
            Me._rep.Add("usr.pickerdead", CAT_USER, "Unregistered handsets offered at sign-in",
                 MobileCheckStatus.Info,
                 dead & " of " & total & " mobile device record(s) have no usable token. " &
                 "GetAvailableDevices filters only on NMUser_ID = 0 or NULL, not on whether the handset " &
                 "is registered, so these appear on the attendant sign-in screen alongside the working " &
                 "ones with nothing to tell them apart.",
                 "Not a fault in itself - spare rows are created deliberately when a site is set up, and " &
                 "each re-registration onto a new row leaves another behind. It matters because it is how " &
                 "an attendant ends up holding a handset that can never be alerted. Re-registering onto " &
                 "the SAME device number leaves no orphan.", "", Nothing)
        End If
    End Sub

    Private Sub CheckNotifyEvents()
        ' Not a functional fault: a push for an event with no mobile buttons still
        ' arrives. Flagged as info so a user who expected buttons is not going
        ' looking for a delivery fault.
        Dim dt As DataTable = Me.Query(
         "SELECT COUNT(*) AS Total, " &
         "SUM(CASE WHEN ISNULL(MobileEventType,0) = 0 THEN 1 ELSE 0 END) AS NoButtons " &
         "FROM NotifyEvents")

        ' A Nothing table adds no entry.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub

        Dim total As Integer = ToInt(dt.Rows(0)("Total"))
        ' NoButtons counts events whose MobileEventType is 0 or NULL.
        Dim none As Integer = ToInt(dt.Rows(0)("NoButtons"))

        If total = 0 Then
            Me._rep.Add("evt.buttons", CAT_EVENTS, "Event button configuration",
                 MobileCheckStatus.Info, "No notify events are configured.", "", "", Nothing)
            Exit Sub
        End If

        If none = 0 Then
            Me._rep.Add("evt.buttons", CAT_EVENTS, "Event button configuration",
                 MobileCheckStatus.Pass,
                 "All " & total & " notify events specify mobile app buttons.", "", "", Nothing)
            Exit Sub
        End If

        ' Only the first ten names alphabetically are listed; ", ..." is added when there are more
        ' than ten.
        Dim named As DataTable = Me.Query(
         "SELECT TOP 10 NotName FROM NotifyEvents WHERE ISNULL(MobileEventType,0) = 0 ORDER BY NotName")
        Dim list As String = ""
        If named IsNot Nothing Then
            list = String.Join(", ",
             (From R As DataRow In named.Rows Select n = R("NotName").ToString).ToArray)
        End If

        Me._rep.Add("evt.buttons", CAT_EVENTS, "Event button configuration",
             MobileCheckStatus.Info,
             none & " of " & total & " notify events have no mobile app event type set: " & list &
             If(none > 10, ", ...", ""),
             "Pushes for these events still arrive on the handset, but with no Confirm / Arrive / Close " &
             "buttons. That is deliberate for cancel and alert events - listed here only so you can spot " &
             "an event that should have buttons and does not.", "", Nothing)
    End Sub

    ''' <summary>
    ''' Checks that every notify event produces an appEventType the handset can
    ''' action, on the first send and when escalated. The app matches appEventType
    ''' against an exact list of values (MobileEventTypeRules.HandsetEventTypes)
    ''' with no fallback, so anything else arrives with dead buttons.
    ''' </summary>
    Private Sub CheckEventTypeWhitelist()
        ' A NULL MobileEventType reads as 0, the no-buttons value.
        Dim dt As DataTable = Me.Query(
         "SELECT NotifyEvent_ID, NotName, ISNULL(MobileEventType,0) AS MobileEventType " &
         " FROM NotifyEvents ORDER BY NotName")

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub

        Dim bad As New List(Of String)
        Dim badIds As New List(Of Integer)

        For Each R As DataRow In dt.Rows
            Dim v As Integer = ToInt(R("MobileEventType"))
            ' The escalated value is v with its 8 bit removed, except for 64. For example, 9
            ' escalates to 1, 72 escalates to 64, and 64 stays 64.
            Dim escalated As Integer = v
            If v <> 64 AndAlso (v And 8) = 8 Then
                escalated = v - 8
            End If

            ' An event is bad if either the first-send value or the escalated value is not
            ' actionable; both values appear in its description.
            If Not MobileApp.MobileEventTypeRules.IsActionable(v) OrElse
               Not MobileApp.MobileEventTypeRules.IsActionable(escalated) Then

                Dim desc As String = R("NotName").ToString & " (" & v
                If escalated <> v Then desc &= " -> " & escalated & " when escalated"
                bad.Add(desc & ")")
                badIds.Add(ToInt(R("NotifyEvent_ID")))
            End If
        Next

        If bad.Count = 0 Then
            Me._rep.Add("evt.whitelist", CAT_EVENTS, "Handset can action every event",
                 MobileCheckStatus.Pass,
                 "All " & dt.Rows.Count & " notify events produce an appEventType the handset has a " &
                 "branch for, first send and escalation alike.", "", "", Nothing)
            Exit Sub
        End If

        ' The repair lambda captures badIds, so it changes only the events listed here.
        Me._rep.Add("evt.whitelist", CAT_EVENTS, "Handset can action every event",
             MobileCheckStatus.Fail,
             bad.Count & " of " & dt.Rows.Count & " notify events produce an appEventType the handset " &
             "cannot action: " & Truncate(String.Join(", ", bad.ToArray), 400),
             "The app matches appEventType against an exact list of values (" &
             String.Join(", ", MobileApp.MobileEventTypeRules.HandsetEventTypes.Select(
             Function(i) i.ToString).ToArray) & ") with no fallback. Anything else draws the alert " &
             "with dead buttons - the operator sees it, cannot accept it, and nothing ever comes back to " &
             "SelbeNor. Set these events' mobile buttons to a combination that includes Confirmation, or " &
             "leave them with no buttons at all (0). The service coerces these at send time so the alerts " &
             "are actionable today, but the buttons the operator gets are then not the ones the " &
             "Notification Types screen shows.",
             "Add Confirmation to " & bad.Count & " notify event(s) so the handset can action them " &
             "(Arrive / Close / Park choices are kept).", Function() Me.FixEventTypeWhitelist(badIds))
    End Sub

    Private Function FixEventTypeWhitelist(ByVal pks As List(Of Integer)) As String
        ' Loads every notify event and coerces only the listed keys. It returns "" when at least
        ' one was changed, a note when none needed it, or the exception message.
        Try
            Dim rows As List(Of DAL.OBJ.NotifyEvent) =
             DAL.OBJ.NotifyEvent.DB.GetAllNotifyEventsFillReverseIdForEditForm(NMApp.Notifications.ApplicationTypes.None)
            If rows Is Nothing Then Return "Could not load the notification events."

            Dim changed As Integer = 0
            For Each ne As DAL.OBJ.NotifyEvent In rows
                If pks.Contains(CInt(ne.PrimaryKey)) Then
                    Dim fixedVal As Integer = MobileApp.MobileEventTypeRules.Coerce(ne.MobileEventType)

                    ' Rows that Coerce leaves unchanged are not saved, so changed counts real
                    ' edits only.
                    If fixedVal <> ne.MobileEventType Then
                        ne.MobileEventType = CShort(fixedVal)
                        DAL.OBJ.NotifyEvent.DB.SaveObjectOneProperty(ne, DAL.OBJ.NotifyEvent.Prop.MobileEventType)
                        changed += 1
                    End If
                End If
            Next

            If changed = 0 Then Return "Nothing needed changing - re-run the diagnostics."
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
#End Region

#Region "Acknowledgement behaviour"

    ''' <summary>
    ''' Measures what happened to this handset's alerts over the last 7 days. A
    ''' message counts as acknowledged when its Status carries one of the personal
    ''' acknowledgement bits (107); a message the handset never answered keeps
    ''' Status 0. Compare against another handset in the same role before concluding.
    ''' </summary>
    Private Sub CheckAcknowledgementHealth()
        If Me._sd Is Nothing Then Exit Sub

        ' One query gives three results over the last 7 days: messages sent, messages with any
        ' acknowledgement bit from the 107 mask, and the newest acknowledged TimeSent.
        Dim jS As String =
         "SELECT COUNT(*) AS sent, " &
         "      SUM(CASE WHEN (Status & 107) <> 0 THEN 1 ELSE 0 END) AS acked, " &
         "      MAX(CASE WHEN (Status & 107) <> 0 THEN TimeSent END) AS lastAck " &
         " FROM MobileAppMessages WHERE ServiceDevice_ID = " & Me._sd.PrimaryKey &
         "   AND TimeSent > DATEADD(day, -7, GETDATE())"
        Dim dt As DataTable = Me.Query(jS)

        ' A Nothing table adds no entry.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub

        Dim sent As Integer = ToInt(dt.Rows(0)("sent"))
        Dim acked As Integer = ToInt(dt.Rows(0)("acked"))

        ' With nothing sent there is no basis for judging, so the entry is Info.
        If sent = 0 Then
            Me._rep.Add("ack.health", CAT_DEVICE, "Acknowledgement health",
                 MobileCheckStatus.Info,
                 "No messages sent to this handset in the last 7 days, so there is nothing to judge " &
                 "acknowledgement against.", "", "", Nothing)
            Exit Sub
        End If

        ' "never" stays when no message was acknowledged, because MAX then returns NULL.
        Dim lastAck As String = "never"
        If Not IsDBNull(dt.Rows(0)("lastAck")) Then
            lastAck = CDate(dt.Rows(0)("lastAck")).ToString("yyyy-MM-dd HH:mm") & " (" &
             FormatAge(Now.Subtract(CDate(dt.Rows(0)("lastAck"))).TotalSeconds) & " ago)"
        End If

        Dim msg As String = sent & " message(s) sent in the last 7 days, " & acked &
         " acknowledged by a person on the handset. Last acknowledgement: " & lastAck & "."

        ' Name the unacknowledged ones by their row so that another handset in the
        ' same role can be compared message for message.
        Dim un As DataTable = Me.Query(
         "SELECT TOP 15 MobileAppMessage_ID FROM MobileAppMessages " &
         "WHERE ServiceDevice_ID = " & Me._sd.PrimaryKey &
         "   AND (Status & 107) = 0" &
         "   AND TimeSent > DATEADD(day, -7, GETDATE())" &
         " ORDER BY TimeSent DESC")
        ' Up to 15 unacknowledged keys, newest first, written as "mam=<id>" so they can be matched
        ' against another handset's messages.
        If un IsNot Nothing AndAlso un.Rows.Count > 0 Then
            msg &= ControlChars.CrLf & "           Unacknowledged (newest first): " &
             String.Join(" ", (From R As DataRow In un.Rows Select "mam=" & R("MobileAppMessage_ID").ToString).ToArray)
        End If

        ' No acknowledgements at all warns; one or more passes, whatever the ratio to messages
        ' sent.
        If acked = 0 Then
            Me._rep.Add("ack.health", CAT_DEVICE, "Acknowledgement health",
                 MobileCheckStatus.Warn, msg,
                 "Nobody has acted on any alert on this handset for a week while alerts were still being " &
                 "sent to it. That is either genuine (informational events nobody needs to action) or the " &
                 "handset cannot acknowledge - a dead notification channel, NFC switched off, or every call " &
                 "being closed before the tap lands. Compare against another handset in the same role before " &
                 "concluding.", "", Nothing)
        Else
            Me._rep.Add("ack.health", CAT_DEVICE, "Acknowledgement health",
                 MobileCheckStatus.Pass, msg, "", "", Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Chooses the unit by size and rounds with CInt. For example, 90 gives "90 seconds", 3000
    ''' gives "50 minutes", 7200 gives "2 hours", and 172800 gives "2 days".
    ''' </summary>
    Private Shared Function FormatAge(ByVal seconds As Double) As String
        If seconds < 120 Then Return CInt(seconds) & " seconds"
        If seconds < 7200 Then Return CInt(seconds / 60) & " minutes"
        If seconds < 172800 Then Return CInt(seconds / 3600) & " hours"
        Return CInt(seconds / 86400) & " days"
    End Function
#End Region
End Class
End Namespace
