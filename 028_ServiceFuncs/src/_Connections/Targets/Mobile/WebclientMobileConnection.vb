' Delivers alert pushes to a mobile app through an HTTP push service and posts a periodic roster
' of signed-in handsets with their app tokens. SendMessage wraps any OutputObject in an
' OutputStringBuilder. runrequest then builds the URL and JSON once, saving a MobileAppMessage row
' whose key the handset's acknowledgements refer to, posts one or more copies, and hands the last
' response to UpdateMam. SendHeartBeat drives runheartbeat, which asks HeartBeatHandler for the
' roster JSON; the handler keeps the device lists from that build, and GetConnectionList later
' checks them against MobileHeartbeat rows to report who is online. ServiceParent must be set
' first, because the roster and the ack-timeout registration both reach through it.
Imports System.Drawing
Imports System.Net
Imports System.Net.Http
Imports NMApp
Imports NMLogic
Imports ServiceFuncs.ServiceDataHandler
Imports DebugHelpers
Namespace _Connections.Targets.Mobile
Public Class WebclientMobileConnection
    Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild
    ''' <summary>
    ''' Holds a back-reference to this connection so the handler can read _nmcon and _parent at call
    ''' time; it is created with the object, not with ServiceParent.
    ''' </summary>
    Private _HeartBeatHandler As New HeartBeatHandler(Me)
    ''' <summary>
    ''' Nothing until ServiceParent is assigned; SendHeartBeat checks for that, while UpdateMam
    ''' dereferences it on every successful push.
    ''' </summary>
    Private _parent As ServiceBase
    Private Const ISTESTING As Boolean = False
    Private Const DELETEONFAIL As Boolean = False
    ''' <summary>
    ''' Set by the constructor and replaced by BuildConGetSettings; every address, port, timeout and
    ''' multi-send setting is read from here when needed, so a replaced connection takes effect on
    ''' the next send.
    ''' </summary>
    Private _nmcon As DAL.OBJ.NMConnection

    Public Property SdSend As DAL.OBJ.ServiceDevice Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.SdSend

    ' Turns a response (or the absence of one) & its body into one greppable
    ' line & the ack time.
    Private Sub UpdateMam(oo As OutputStringBuilder, response As System.Net.Http.HttpResponseMessage)
        ' No response at all means the request never answered; record why with
        ' the same greppable vocabulary we use on failure, so a hole in the
        ' record does not quietly read as a delivered message.
        If response Is Nothing Then
            DF.DebugWrite("MOBILE_PUSH_FAIL " & NMCon.DeviceName & Who(oo) & " - no response from " & oo.url & " " & oo.MessageBuilt)
            Return
        End If
        ' IsSuccessStatusCode accepts any 2xx answer; only then is the alert registered for
        ' acknowledgement timeout.
        If response.IsSuccessStatusCode Then
            ' CreateAppinfo returns Nothing when the output has no CurrentMessage, so a manual
            ' push with no cm is logged as OK but never tracked for timeout.
            Dim awaiting = oo.CreateAppinfo(_nmcon.MobileAppUserTimoutSeconds)
            If awaiting IsNot Nothing Then
                _parent.MsgHandler.MobileMH.TimeoutHandler.AddAppSid(awaiting)
            End If
            DF.DebugWrite("MOBILE_PUSH_OK " & NMCon.DeviceName & Who(oo) & " " & oo.MessageBuilt & " sent ok")
        Else
            DF.DebugWrite("MOBILE_PUSH_FAIL " & NMCon.DeviceName & Who(oo) & " status=" & CInt(response.StatusCode) & " " & response.ReasonPhrase & " body=" & ReadBody(response) & " " & oo.MessageBuilt)
        End If
    End Sub

    ' Which handset, & whether a user holds it - the step from a person
    ' reporting a problem to finding who was affected.
    Private Shared Function Who(oo As OutputStringBuilder) As String
        ' Reads the handset and attendant from the output object; empty names become "?" or the
        ' no-attendant text, so the line always keeps the same shape for searching.
        Try
            Dim handset As String = If(oo.ServiceDeviceName, "")
            If handset = "" Then handset = "?"
            Dim attendant As String = If(oo.NMuserName, "")
            If attendant = "" Then attendant = "(no attendant holds this device)"
            Return " handset=" & handset & "#" & oo.DeviceId & " attendant=" & attendant
        Catch ex As Exception
            Return " handset=(identity lookup failed: " & ex.Message & ")"
        End Try
    End Function

    ''' <summary>
    ''' Blocks on .Result to read the body synchronously, flattens CR and LF to spaces so the log
    ''' entry stays on one line, and caps it; e.g. a 620-character body logs its first 500
    ''' characters followed by "...".
    ''' </summary>
    Private Shared Function ReadBody(response As System.Net.Http.HttpResponseMessage) As String
        Try
            ' A missing response or content gives an empty string rather than an exception, so the
            ' FAIL line is still written.
            If response Is Nothing OrElse response.Content Is Nothing Then Return ""
            Dim body = response.Content.ReadAsStringAsync().Result
            If body Is Nothing Then Return ""
            body = body.Replace(vbCr, " ").Replace(vbLf, " ").Trim()
            If body.Length > 500 Then body = body.Substring(0, 500) & "..."
            Return body
        Catch ex As Exception
            Return "<body unreadable: " & ex.Message & ">"
        End Try
    End Function
    ''' <summary>
    ''' Only the connection settings are taken here; ServiceParent has to be assigned separately
    ''' before heartbeats or successful sends.
    ''' </summary>
    Public Sub New(nmcon As DAL.OBJ.NMConnection)
        _nmcon = nmcon
    End Sub

    Friend Property ServiceParent As ServiceBase
        Get
            Return _parent
        End Get
        Set(value As ServiceBase)
            _parent = value
        End Set
    End Property

    ''' <summary>
    ''' Adapts a ServiceDevice to the ConnectionList's IEqualssd contract, pairing it with an online
    ''' flag fixed when the object is built; identity is the device's PrimaryKey.
    ''' </summary>
    Private Class DeviceObjects
        Implements DAL.ConnectionList.IEqualssd

        Private _sd As DAL.OBJ.ServiceDevice
        ''' <summary>
        ''' Captured at construction from the heartbeat check in GetConnectionList; nothing here
        ''' refreshes it later.
        ''' </summary>
        Friend OnlineStatus As Boolean
        Public Sub New(sd As DAL.OBJ.ServiceDevice, Optional bisonline As Boolean = True)
            _sd = sd
            Me.OnlineStatus = bisonline
        End Sub

        Public ReadOnly Property Isonline As Boolean Implements DAL.ConnectionList.IEqualssd.Isonline
            Get
                Return Me.OnlineStatus
            End Get
        End Property

        Public ReadOnly Property Address As String Implements DAL.ConnectionList.IEqualssd.Address
            Get
                Return _sd.DeviceAddress
            End Get
        End Property

        Public Property IgnoreOnlineStatus As Boolean Implements DAL.ConnectionList.IEqualssd.IgnoreOnlineStatus
            Get
                Return _sd.IgnoreOnlineStatus
            End Get
            Set(value As Boolean)
                ' Writes through to the wrapped ServiceDevice, so the change is visible to
                ' anything else holding that device object.
                _sd.IgnoreOnlineStatus = value
            End Set
        End Property

        Public Function Isequalto(sd As DAL.OBJ.ServiceDevice) As Boolean Implements DAL.ConnectionList.IEqualssd.Isequalto
            ' Two devices match only on PrimaryKey; address and name play no part.
            Return sd.PrimaryKey = _sd.PrimaryKey
        End Function
        Public Function EqualToMyType(equlsd As DAL.ConnectionList.IEqualssd) As Boolean Implements DAL.ConnectionList.IEqualssd.EqualToMyType
            ' Precondition: the argument must be a DeviceObjects; for any other IEqualssd, TryCast
            ' gives Nothing and the member access throws.
            Return TryCast(equlsd, DeviceObjects)._sd.PrimaryKey = _sd.PrimaryKey
        End Function
        ''' <summary>
        ''' Reads the address of the device passed in, not of the wrapped one.
        ''' </summary>
        Public Function GetDeviceAddress(sd As DAL.OBJ.ServiceDevice) As String Implements DAL.ConnectionList.IEqualssd.GetDeviceAddress
            Return sd.DeviceAddress
        End Function
    End Class
    ''' <summary>
    ''' Builds the heartbeat roster from the devices of signed-in attendants and keeps the last
    ''' lists it built (_lstsd, _lstsdpk), which GetConnectionList reuses until the next build.
    ''' </summary>
    Private Class HeartBeatHandler
        Private _parent As WebclientMobileConnection
        Private _lstsd As List(Of DAL.OBJ.ServiceDevice) = New List(Of DAL.OBJ.ServiceDevice)
        Private _lstsdpk As List(Of Integer) = New List(Of Integer)
        ''' <summary>
        ''' _lastRosterKey, _lastRosterFullAt and _rosterRepeats throttle the MOBILE_ROSTER lines so
        ''' that an unchanged roster is not written in full on every heartbeat.
        ''' </summary>
        Private _lastRosterKey As String = ""
        Private _lastRosterFullAt As Date = Date.MinValue
        Private _rosterRepeats As Integer = 0
        ''' <summary>
        ''' 900 seconds, so an unchanged roster is reported at most about once every 15 minutes.
        ''' </summary>
        Private Const RosterQuietSeconds As Integer = 900
        ''' <summary>
        ''' Returns False instead of throwing, so RosterWrite only advances its state when the line
        ''' was really written.
        ''' </summary>
        Private Function TryWrite(ByVal text As String) As Boolean
            Try
                DF.DebugWrite(text)
                Return True
            Catch
                Return False
            End Try
        End Function
        Private Sub RosterWrite(ByVal key As String, ByVal full As String, ByVal brief As String)
            ' A new key first flushes the pending repeat count for the old state, then writes the
            ' full text; the key is stored only if that write succeeds, so a failed write is
            ' retried on the next call.
            If key <> _lastRosterKey Then
                If _rosterRepeats > 0 Then TryWrite("MOBILE_ROSTER previous state repeated x" & _rosterRepeats & " before this change")
                If TryWrite(full) Then
                    _lastRosterKey = key
                    _lastRosterFullAt = Now
                    _rosterRepeats = 0
                End If
                Return
            End If
            ' With a 60-second heartbeat and an unchanged key, repeats climb 1, 2, … and the brief
            ' line fires on the first call more than 900 s after the last report, about x16, and
            ' then the count resets.
            _rosterRepeats += 1
            If Now > _lastRosterFullAt.AddSeconds(RosterQuietSeconds) Then
                If TryWrite(brief & " (unchanged, x" & _rosterRepeats & " since last report)") Then
                    _lastRosterFullAt = Now
                    _rosterRepeats = 0
                End If
            End If
        End Sub
        Public Sub New(parent As WebclientMobileConnection)
            _parent = parent
        End Sub
        Public Function GetJstring() As String
            Dim heartbeatstring = ""
            ' Primary keys of the mobile devices held by signed-in attendants, taken from the
            ' parent's UsersHandler; this needs _parent and its parent to be set.
            _lstsdpk = _parent._parent.UsersHandler.GetMobileappks
            If _lstsdpk.Count = 0 Then
                ' Clearing the device list means a later GetConnectionList reports no devices
                ' instead of the previous roster.
                _lstsd.Clear()
                RosterWrite("noslot5", "MOBILE_ROSTER size=0 - no signed-in attendant has a mobile device in slot 5 of their sign-in record; no heartbeat sent", "MOBILE_ROSTER size=0 - nobody holds a mobile device")
                Return ""
            End If


            ' The device list is rebuilt on each call from the same keys that GetConnectionList
            ' will use afterwards.
            _lstsd = DAL.OBJ.ServiceDevice.DB.GetDevices(_lstsdpk, True)

            For Each sdata In DAL.OBJ.ServiceDAppData.DB.ZGetfromlst(_lstsdpk)
                ' IndexOf relies on ServiceDevice's own equality to find the parent of each
                ' app-data row; rows whose parent is not in the list are ignored.
                Dim index = _lstsd.IndexOf(sdata.ServiceDevice_Parent)
                If index > -1 Then
                    _lstsd(index).ServiceDAppData_Child = sdata
                End If
            Next



            ' An empty list here, with keys present, means every held device was excluded by the
            ' lookup; this goes to the "allexcluded" report below.
            If _lstsd.Count > 0 Then

                heartbeatstring = "[ "

                Dim count = 0
                Dim sentids As New List(Of Integer)
                Dim sentpairs As New List(Of String)
                For Each sd In _lstsd
                    ' A device with an unusable token is left out of the JSON but stays in _lstsd,
                    ' so GetConnectionList still lists it.
                    If Not ServiceFuncs.MobileDiagnostics.MobileTokenRules.IsUsable(sd.AppDeviceToken) Then
                        DF.DebugWrite("Heartbeat: skipping device " & sd.PrimaryKey & " '" & sd.DeviceName & "' - no usable AppDeviceToken (re-register the app on this handset)")
                        Continue For
                    End If
                    ' The comma depends on how many entries have been written, not on the loop
                    ' position, so skipped devices leave no stray comma.
                    If count > 0 Then
                        heartbeatstring = heartbeatstring & ","
                    End If
                    ' Each entry looks like {"serviceDeviceID": 12,"appDeviceToken": "tok"}, and
                    ' the entries sit between "[ " and " ]".
                    heartbeatstring = heartbeatstring & "{""serviceDeviceID"": " & sd.PrimaryKey

                    heartbeatstring = heartbeatstring & "," & Chr(34) & "appDeviceToken" & Chr(34) & ": " & Chr(34) & sd.AppDeviceToken & Chr(34)
                    heartbeatstring = heartbeatstring & "}"
                    sentids.Add(sd.PrimaryKey)
                    ' The token's hash goes into the throttle key rather than the token itself, so
                    ' a re-registered token changes the key and forces a full roster line within
                    ' the same process.
                    sentpairs.Add(sd.PrimaryKey & "#" & sd.AppDeviceToken.GetHashCode)
                    count += 1
                Next

                If count = 0 Then
                    ' Written directly, not through RosterWrite, so this line repeats on every
                    ' heartbeat while all tokens stay unusable.
                    DF.DebugWrite("MOBILE_ROSTER size=0 candidates=" & _lstsd.Count & " - every device skipped for an unusable token; no heartbeat sent")
                    Return ""
                End If

                heartbeatstring = heartbeatstring & " ]"

                ' The key includes the sent id/token pairs plus the candidate and signed-in
                ' counts, so a change in any of them produces a full line.
                RosterWrite("sent:" & String.Join(",", sentpairs) & ":" & _lstsd.Count & ":" & _lstsdpk.Count, "MOBILE_ROSTER size=" & count & " devices=" & String.Join(",", sentids) & " candidates=" & _lstsd.Count & " signedInPks=" & _lstsdpk.Count & " - roster posted to the heartbeat server. THIS MEANS SENT, NOT RECEIVED: it says nothing about whether any handset got the ping. For receipt, check MobileHeartbeats.WriteTime for the device (the handset writes it via sp_Heartbeat when it replies) and the handset's own PUSH_PRIORITY / LONG GAP lines. Going the other way: if a handset reports a gap, WORKER_ALIVE across the same window decides whose gap it is - present means this line was being written and the sends happened, so the gap is the handset's; absent, or a WORKER_CRASH in the window, means nothing was sent and the gap is this server's and says nothing about the handset.", "MOBILE_ROSTER size=" & count & " devices=" & String.Join(",", sentids) & " candidates=" & _lstsd.Count & " signedInPks=" & _lstsdpk.Count)
            Else
                ' The key lists the held keys, so a different set of signed-in devices that are
                ' all excluded still counts as a change.
                RosterWrite("allexcluded:" & String.Join(",", _lstsdpk), "MOBILE_ROSTER size=0 signedInPks=" & _lstsdpk.Count & " heldDevices=" & String.Join(",", _lstsdpk) & " candidates=0 - attendants ARE signed in with a mobile device, but every one of those devices is excluded from the roster. The cause is one of: IgnoreOnlineStatus ticked on the device record (which GetDevices(.., True) excludes here), a blank or malformed AppDeviceToken, or the device row having been reset while an attendant still holds it in slot 5. TREAT THIS AS A MEASUREMENT, NOT A DIAGNOSIS - check which applies rather than assuming. Push delivery is NOT affected either way; pushes resolve the token from sp_GetAppDeviceToken, not from this roster.", "MOBILE_ROSTER size=0 signedInPks=" & _lstsdpk.Count & " heldDevices=" & String.Join(",", _lstsdpk) & " candidates=0 - all held devices excluded from the roster")
            End If


            Return heartbeatstring
        End Function

        ''' <summary>
        ''' Marks devices online when a MobileHeartbeat row comes back for them; it only ever sets
        ''' IsOnline to True, so a device with no row keeps whatever status the caller already gave
        ''' it.
        ''' </summary>
        Public Sub UpdateOnlineStatus(ByVal lst As List(Of NMLogic.LogicServiceFuncs.ISDevicInfo))
            Dim heartbeats As Integer
            heartbeats = 60
            heartbeats = _parent._nmcon.AppHeartbeatTimeOutSeconds
            Dim lstsdpk As New List(Of Integer)
            Dim lstiisdinfo As New Dictionary(Of Integer, NMLogic.LogicServiceFuncs.ISDevicInfo)
            For Each isdinfo In lst
                lstsdpk.Add(isdinfo.sd.PrimaryKey)
                ' Duplicate device keys keep the first ISDevicInfo; the key list still carries the
                ' duplicates into the lookup.
                If Not lstiisdinfo.ContainsKey(isdinfo.sd.PrimaryKey) Then lstiisdinfo.Add(isdinfo.sd.PrimaryKey, isdinfo)
            Next
            ' The lookup gets the device keys and the connection's AppHeartbeatTimeOutSeconds;
            ' whatever rows it returns count as live.
            Dim lstmh = DAL.OBJ.MobileHeartbeat.DB.GetFromSDList(lstsdpk, heartbeats)

            For Each mh In lstmh
                If lstiisdinfo.ContainsKey(mh.ServiceDevice_ID) Then
                    Dim isdinfo = lstiisdinfo(mh.ServiceDevice_ID)
                    isdinfo.TestOnlineStatus.IsOnline = True
                    ' A device marked IgnoreOnlineStatus is reported online but not required to
                    ' be.
                    isdinfo.TestOnlineStatus.IsOnlineRequired = Not isdinfo.sd.IgnoreOnlineStatus
                End If
            Next

        End Sub
        ''' <summary>
        ''' Works from the lists of the most recent GetJstring, not a fresh query of signed-in
        ''' users; before the first heartbeat both lists are empty and the result has no devices.
        ''' </summary>
        Public Function GetConnectionList() As DAL.ConnectionList
            Dim heartbeats As Integer
            heartbeats = 60

            heartbeats = _parent._nmcon.AppHeartbeatTimeOutSeconds
            Dim lstmh = DAL.OBJ.MobileHeartbeat.DB.GetFromSDList(_lstsdpk, heartbeats)
            Dim lnt As Integer = lstmh.Count
            Dim connlist = New DAL.ConnectionList(_parent._nmcon)

            For Each sd In _lstsd
                ' Contains depends on MobileHeartbeat's equality against one built from the
                ' device, so each device is added once, flagged online or offline.
                If lstmh.Contains(New DAL.OBJ.MobileHeartbeat(sd)) Then

                    connlist.AddUpdate(New WebclientMobileConnection.DeviceObjects(sd, True))
                Else
                    connlist.AddUpdate(New WebclientMobileConnection.DeviceObjects(sd, False))
                End If

            Next
            Return connlist
        End Function

    End Class
    Public ReadOnly Property NMCon As DAL.OBJ.NMConnection Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.NMCon

        Get
            Return _nmcon
        End Get

    End Property


    ''' <summary>
    ''' An OutputObject that builds the push JSON, saves the MobileAppMessage row the handset's
    ''' replies refer to, and routes event, machine, zone and user into a CurrentMessage (cm),
    ''' creating that cm the first time any of them is set.
    ''' </summary>
    Public Class OutputStringBuilder
        Inherits NMLogic.LogicServiceFuncs.OutputObject
        ''' <summary>
        ''' Built and saved lazily by BuildRequest when still Nothing, so a pre-set row is reused
        ''' instead of inserting another.
        ''' </summary>
        Public mam As DAL.OBJ.MobileAppMessage
        ''' <summary>
        ''' Empty until BuildUrl runs; runrequest calls BuildUrl only while it is still empty.
        ''' </summary>
        Public Property url As String = ""
        Private Class BaJson
            Inherits CR.Bytes.ByteAppender
            ''' <summary>
            ''' Strings are quoted as given, without escaping; any other value uses ToString in
            ''' lower case, so False is written as false and e.g. ("FRImageID", "7") gives
            ''' ,"FRImageID":"7".
            ''' </summary>
            Friend Sub AppendProperty(propname As String, value As Object, Optional withcomas As Boolean = True)
                If withcomas Then Append(",")
                Append(Chr(34) & propname & Chr(34))
                If value.GetType Is GetType(String) Then
                    Append(":" & Chr(34) & value & Chr(34))

                Else
                    Append(":" & value.ToString.ToLower)
                End If
            End Sub
            Friend Sub AppendEmptyObject(propname As String, Optional withcomas As Boolean = True)
                If withcomas Then Append(",")
                Append(Chr(34) & propname & Chr(34))
                Append(": {}")
            End Sub

        End Class
        ''' <summary>
        ''' Cached JSON; runrequest builds only when this is empty, so every copy and any later send
        ''' of the same object reuses one body and one saved row.
        ''' </summary>
        Private _MessageBuilt As String
        Public Property MessageBuilt As String
            Get
                Return _MessageBuilt
            End Get
            Set(value As String)
                _MessageBuilt = value
            End Set


        End Property
        ''' <summary>
        ''' Saves the message row first so its key can go into the JSON, then writes the fields in a
        ''' fixed order, e.g.
        ''' {"serviceDeviceID":5,"rgb":"-65536","header":"…","message":"…","mobileAppmessage_Id":42,"appEventType":
        ''' n,"FRImageID":"0","ImageRequiredtoCloseCall":false,"ImageAvailable":false}.
        ''' </summary>
        Public Function BuildRequest() As String
            If mam Is Nothing Then mam = BuildmobileappMessage()
            Dim bj As New BaJson
            bj.Append("{")
            bj.Append(Chr(34) & "serviceDeviceID" & Chr(34))
            bj.Append(":" & DeviceId)
            bj.Append(",")
            bj.Append(Chr(34) & "rgb" & Chr(34) & ":")
            If cm IsNot Nothing Then
                ' The colour goes out as its signed 32-bit ARGB value in quotes; opaque red is
                ' "-65536", and "-1" stands in when there is no cm.
                bj.Append("""" & cm.NotifyColour.ToArgb & """")
            Else
                bj.Append("""-1""")
            End If
            bj.Append(",")
            bj.Append(Chr(34) & "header" & Chr(34) & ":")
            ' The header and the free text are the only strings escaped, since those can hold
            ' operator text.
            bj.Append(Chr(34) & EscapeJson(GetHeader) & Chr(34))
            bj.Append(",")
            bj.Append(Chr(34) & "message" & Chr(34) & ":")
            bj.Append(Chr(34) & EscapeJson(Me.msg) & Chr(34))
            bj.Append(",")
            bj.Append(Chr(34) & "mobileAppmessage_Id" & Chr(34) & ":")
            If mam IsNot Nothing AndAlso mam.PrimaryKey <> 0 Then
                bj.Append(CStr(mam.PrimaryKey))
            Else
                bj.Append("0")
                Dim reason As String
                If mam Is Nothing Then
                    reason = "no MobileAppMessage object was built for this alert"
                Else
                    reason = "a MobileAppMessage object exists but its PrimaryKey is 0, so the row was never saved - suspect a suppressed SQL error on the insert"
                End If
                Try
                    DF.DebugWrite("MOBILE_PUSH_NOID device=" & DeviceId & " - " & reason & ". This push carries mobileAppmessage_Id 0, so NO acknowledgement from the handset can ever be matched to it. The alert may still display; it cannot be tracked, timed out or closed by id.")
                Catch
                End Try
            End If
            bj.Append(",")
            bj.Append(Chr(34) & "appEventType" & Chr(34))
            ' Reading ActionEventType may log a coercion warning the first time an event's
            ' configured type is changed.
            Dim nActionEventType = CInt(ActionEventType)
            bj.Append(": " & nActionEventType)
            Dim frImageId = CInt(If(cm Is Nothing, 0, cm.FREvent_ID))
            ' FRImageID is sent as a quoted string, while ImageAvailable is a boolean derived from
            ' it; an id of 0 means no image.
            bj.AppendProperty("FRImageID", frImageId.ToString)
            bj.AppendProperty("ImageRequiredtoCloseCall", False)
            bj.AppendProperty("ImageAvailable", frImageId <> 0)
            bj.Append("}")
            _MessageBuilt = bj.GetString
            Return _MessageBuilt
        End Function
        ''' <summary>
        ''' The row the handset's replies refer to (mobileAppmessage_Id): the call, event, device,
        ''' user and text of this push, saved so it gets its key.
        ''' </summary>
        Private Function BuildmobileappMessage() As DAL.OBJ.MobileAppMessage
            Dim m As New DAL.OBJ.MobileAppMessage
            If cm IsNot Nothing Then
                ' Copies the alert's identity from cm so the saved row links back to the call,
                ' event, machine, zone and image.
                m.CurrentMessage_ID = CLng(cm.PrimaryKey)
                m.NotifyEvent_Parent = cm.NotifyEvent_Parent
                m.Machine_IDString = cm.Machine_IDString
                m.Zone_Parent = cm.Zone_Parent
                m.FREvent_ID = cm.FREvent_ID
            End If
            If esc IsNot Nothing Then m.Escalation_ID = CInt(esc.PrimaryKey)
            If ua IsNot Nothing Then m.NMUser_Parent = ua.NMUser_Parent
            m.ServiceDevice_ID = DeviceId
            m.Message = msg
            m.TimeSent = Now
            m.Status = CShort(NMApp.MobileApp.AppStatusTypes.OrgMessage)
            m.ActionEventType = CShort(ActionEventType)
            ' A successful save is expected to give m its PrimaryKey; if it stays 0, BuildRequest
            ' sends id 0 and logs MOBILE_PUSH_NOID.
            DAL.OBJ.MobileAppMessage.DB.SaveObject(m)
            Return m
        End Function
        Public Sub BuildUrl(nmcon As DAL.OBJ.NMConnection)
            Dim s As String
            Dim iport As Integer
            s = ""
            iport = nmcon.MobileAppPushNotificationPort
            If Not (iport = Nothing Or iport = 80) Then s = ":" & iport
            url = "http://" & nmcon.IPAddress & s & "/api/PushNotification/SendNotification"
        End Sub
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Copies the fields that BuildRequest, BuildmobileappMessage and Who read, so SendMessage
        ''' can send any OutputObject.
        ''' </summary>
        Public Sub New(oo As NMLogic.LogicServiceFuncs.OutputObject)
            MyBase.new
            Me.deviceaddress = oo.deviceaddress
            Me.DeviceId = oo.DeviceId

            Me.DeviceName = oo.DeviceName

            Me.cm = oo.cm
            Me.esc = oo.esc

            Me.ua = oo.ua
            Me.dtsent = oo.dtsent
            Me.msg = oo.msg
            Me.esc = oo.esc
        End Sub
        ' JSON-escape the parts of a notification that can carry the operator's free-text note, so a quote
        ' or newline in that text can't unbalance & corrupt the JSON. ECMAScript string escaping covers the
        ' quote/backslash/newline/tab & other control characters.
        Private Shared Function EscapeJson(ByVal s As String) As String
            If s Is Nothing Then Return ""
            Dim sb As New System.Text.StringBuilder(s.Length + 8)
            For Each c As Char In s
                Select Case c
                    Case """"c : sb.Append("\""")
                    Case "\"c : sb.Append("\\")
                    Case ControlChars.Lf : sb.Append("\n")
                    Case ControlChars.Cr : sb.Append("\r")
                    Case ControlChars.Tab : sb.Append("\t")
                    Case ControlChars.Back : sb.Append("\b")
                    Case ControlChars.FormFeed : sb.Append("\f")
                    Case Else
                        If AscW(c) < 32 Then
                            sb.Append("\u" & AscW(c).ToString("x4"))
                        Else
                            sb.Append(c)
                        End If
                End Select
            Next
            Return sb.ToString
        End Function
        Private Function GetHeader() As String
            Dim sHeader As String = ""
            If cm IsNot Nothing Then
                sHeader = cm.NotifyEventName
            Else
                ' With no cm there is no event name, so the fixed header is sent.
                sHeader = "Manually Created"
            End If
            Return sHeader
        End Function
        Public Overrides Property Notifyevent As DAL.OBJ.NotifyEvent
            Set(value As DAL.OBJ.NotifyEvent)
                ' Setting any of these overridden properties creates cm on demand, so an output
                ' built field by field still ends up with a CurrentMessage.
                If cm Is Nothing Then
                    cm = New DAL.OBJ.CurrentMessage
                    Dim c = cm.Colour
                End If
                cm.NotifyEvent_Parent = value
            End Set
            Get
                Return cm?.NotifyEvent_Parent
            End Get
        End Property
        Public Overrides Property Machine_IDString As String
            Set(value As String)
                If cm Is Nothing Then
                    cm = New DAL.OBJ.CurrentMessage
                End If
                cm.Machine_IDString = value
                ' A numeric machine id is looked up in the zone sequences; the first sequence that
                ' contains it sets Zone, and the search stops there. Non-numeric ids leave the
                ' zone unchanged.
                If IsNumeric(value) Then
                    Dim im As Integer = value
                    Dim vdb = DAL.OBJ.ZoneSequence.DB.GetZoneandvenueParents

                    For Each zs In vdb
                        If zs.Contains(im) Then
                            Zone = zs.Zone_Parent
                            Exit Property
                        End If
                    Next
                End If
            End Set
            Get
                Return cm?.Machine_IDString
            End Get
        End Property

        Public Overrides Property Zone As DAL.OBJ.Zone
            Set(value As DAL.OBJ.Zone)
                If cm Is Nothing Then
                    cm = New DAL.OBJ.CurrentMessage
                End If
                cm.Zone_Parent = value
            End Set
            Get
                Return cm?.Zone_Parent
            End Get
        End Property
        ' JSON:  <appEventType>           - the button(s) the phone draws
        ' String<appStatus Type>           - the button the operator pressed
        '        ActionEventType returns the MobileApp.AllEventTypes,
        '        ActionEventTypeString (below) just beautifies that for strings

        Public ReadOnly Property ActionEventType As NMApp.MobileApp.AllEventTypes
            Get
                ' The configured type is passed through MobileEventTypeRules.Coerce; only when the
                ' result differs is the substitution logged, and the coerced value is what gets
                ' sent.
                Dim configured As Integer = RawActionEventType()
                Dim sendable As Integer = NMApp.MobileApp.MobileEventTypeRules.Coerce(configured)
                If sendable <> configured Then
                    LogCoercion(configured, sendable)
                End If
                Return CType(sendable, NMApp.MobileApp.AllEventTypes)
            End Get
        End Property

        ''' <summary>
        ''' No cm or no notify event gives NotAssigned. With no user, or when the alert already went
        ''' to another user, UpdateMachineInfo passes unchanged and any other type becomes
        ''' GetremovedAppeventType(AcceptedByAnother). Otherwise the configured type is returned.
        ''' </summary>
        Private Function RawActionEventType() As Integer
            If cm Is Nothing Then
                Return NMApp.MobileApp.AllEventTypes.NotAssigned
            ElseIf cm.NotifyEvent_Parent Is Nothing Then
                Return NMApp.MobileApp.AllEventTypes.NotAssigned
            ElseIf ua Is Nothing Then
                If cm.NotifyEvent_Parent.MobileEventType = NMApp.MobileApp.AllEventTypes.UpdateMachineInfo Then
                    Return cm.NotifyEvent_Parent.MobileEventType
                Else
                    Return cm.NotifyEvent_Parent.GetremovedAppeventType(NMApp.MobileApp.AppStatusTypes.AcceptedByAnother)
                End If

            Else
                If cm.AlreadysenttoOtherUser(ua) Then
                    If cm.NotifyEvent_Parent.MobileEventType = NMApp.MobileApp.AllEventTypes.UpdateMachineInfo Then
                        Return cm.NotifyEvent_Parent.MobileEventType
                    Else
                        Return cm.NotifyEvent_Parent.GetremovedAppeventType(NMApp.MobileApp.AppStatusTypes.AcceptedByAnother)
                    End If

                ElseIf cm.NotifyEvent_Parent.MobileEventType = NMApp.MobileApp.AllEventTypes.UpdateMachineInfo Then
                    Return cm.NotifyEvent_Parent.MobileEventType
                Else
                    Return cm.NotifyEvent_Parent.MobileEventType
                End If

            End If

        End Function

        ''' <summary>
        ''' Shared by all instances, so each event name and configured value pair is reported once
        ''' per process; the lock is needed because sends run concurrently and HashSet is not
        ''' thread-safe.
        ''' </summary>
        Private Shared ReadOnly _coercionLogged As New HashSet(Of String)

        Private Sub LogCoercion(configured As Integer, sendable As Integer)
            Try
                Dim ne = cm?.NotifyEvent_Parent
                Dim evname = If(ne Is Nothing, "(unknown event)", If(ne.NotName, ""))
                ' The key includes the configured value, so changing an event to another value
                ' that also needs coercion is reported again.
                Dim key = evname & "|" & configured
                SyncLock _coercionLogged
                    ' Exit Sub inside SyncLock still releases the lock; a key already seen ends
                    ' the call before any log is written.
                    If Not _coercionLogged.Add(key) Then Exit Sub
                End SyncLock
                Dim desc = "Notify event '" & evname & "' is configured with mobile buttons the handset cannot action - " &
                           NMApp.MobileApp.MobileEventTypeRules.Describe(configured) &
                           ". Sent as " & NMApp.MobileApp.MobileEventTypeRules.Describe(sendable) & " instead."
                ' Greppable, for correlation against handset definitions.
                DF.DebugWrite("MOBILE_EVENTTYPE_COERCED " & desc)
                ' Also raised to the operator UI as a warning.
                NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Warning, "MobileApp", desc,
                    {"Mobile", "Push", "Config"},
                    "The app matches appEventType against an exact list of values (" & String.Join(", ", NMApp.MobileApp.MobileEventTypeRules.HandsetEventTypes.Select(Function(i) i.ToString()).ToArray()) & ") and has no fallback, so the combination configured here would have drawn the alert with dead buttons: the operator sees it, cannot accept it, and no acknowledgement ever returns. Confirmation has been added so the alert can be actioned. Fix the event on the Notification Types screen so what the operator sees is what was intended.")
            Catch
                ' Never let raising a warning break building the message.
            End Try
        End Sub

        Public ReadOnly Property ActionEventTypeString As String
            Get
                ' The enum member name with underscores turned into spaces, so A_B reads as "A B".
                Return ActionEventType.ToString.Replace("_", " ")
            End Get
        End Property

        ''' <summary>
        ''' White whenever there is no cm or no notify event; otherwise the current message's notify
        ''' colour.
        ''' </summary>
        Public ReadOnly Property Colour As Color
            Get
                If cm Is Nothing Then
                    Return Color.White
                ElseIf cm.NotifyEvent_Parent Is Nothing Then
                    Return Color.White
                Else
                    Return cm.NotifyColour
                End If
            End Get
        End Property
        Public ReadOnly Property ServiceDeviceName As String

            Get
                Return DeviceName

            End Get


        End Property

        ''' <summary>
        ''' The getter builds a new ServiceDevice from the stored id, address and name each time,
        ''' and gives Nothing for an id of 0 or less. The setter copies those fields and looks up
        ''' the attendant for the device's user.
        ''' </summary>
        Public Overrides Property ServiceDevice As DAL.OBJ.ServiceDevice
            Get
                If DeviceId > 0 Then
                    Return New DAL.OBJ.ServiceDevice With {.PrimaryKey = DeviceId, .DeviceAddress = Me.deviceaddress, .DeviceName = Me.DeviceName}
                Else
                    Return Nothing
                End If

            End Get
            Set(value As DAL.OBJ.ServiceDevice)
                ' Assigning Nothing sets DeviceId to 0 and clears the address, the name and,
                ' through the Else branch, the attendant.
                DeviceId = value?.PrimaryKey
                deviceaddress = value?.DeviceAddress
                Me.DeviceName = value?.DeviceName
                If value IsNot Nothing AndAlso value.NMUser_Parent IsNot Nothing Then
                    Dim ua = DAL.OBJ.UserAvailable.DB.GetUAFromNM(value.NMUser_Parent)

                    UserAvailable_Parent = ua
                    Exit Property
                Else
                    UserAvailable_Parent = Nothing
                End If
            End Set
        End Property


        ''' <summary>
        ''' An empty string here is what makes Who print the no-attendant text.
        ''' </summary>
        Public ReadOnly Property NMuserName As String
            Get
                If ua IsNot Nothing Then
                    Return ua.AttandantName
                Else
                    Return ""
                End If
            End Get
        End Property
        ''' <summary>
        ''' Keeps ua and cm.UserAvailable_Parent in step, creating cm if needed, so the attendant is
        ''' recorded on the message as well.
        ''' </summary>
        Public Property UserAvailable_Parent As DAL.OBJ.UserAvailable
            Set(value As DAL.OBJ.UserAvailable)
                If cm Is Nothing Then
                    cm = New DAL.OBJ.CurrentMessage
                End If

                ua = value
                cm.UserAvailable_Parent = value


            End Set
            Get
                Return ua
            End Get
        End Property
        ''' <summary>
        ''' The first successful push for a cm creates its AppInfo and returns that entry's first
        ''' id; later pushes for the same cm add this row through AddMam. Without a cm it returns
        ''' Nothing, and UpdateMam then registers nothing for timeout.
        ''' </summary>
        Public Function CreateAppinfo(timeout As Integer) As DAL.OBJ.CurrentMessage.AppInfo.Appserviceids
            If cm IsNot Nothing Then
                If cm.MobileAppInfo Is Nothing Then
                    cm.MobileAppInfo = New DAL.OBJ.CurrentMessage.AppInfo(mam, timeout, esc, cm)
                    Return cm.MobileAppInfo.FirstASId
                Else
                    Return cm.MobileAppInfo.AddMam(mam, timeout, esc, cm)
                End If

            Else
                Return Nothing
            End If
        End Function
    End Class
    Public Property Debugger As DebugSettings.IDebugBase Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.Debugger
    ''' <summary>
    ''' Always reports 30000; values assigned to it are discarded.
    ''' </summary>
    Public Property MessageTimeout As Integer Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.MessageTimeout
        Get
            Return 30000
        End Get
        Set(value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Read from the connection settings on every access, so changed settings apply to the next
    ''' heartbeat interval.
    ''' </summary>
    Public ReadOnly Property HeartbeatDelay As TimeSpan Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.HeartbeatDelay
        Get
            Return TimeSpan.FromSeconds(_nmcon.HeartBeatSeconds)
        End Get
    End Property
    ''' <summary>
    ''' Heartbeats are always requested; SendHeartBeat decides whether anything is actually posted.
    ''' </summary>
    Public ReadOnly Property ShouldSendHeartBeat As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.ShouldSendHeartBeat
        Get
            Return True
        End Get
    End Property
    Public Property LogAllMessages As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.LogAllMessages
        Get

        End Get
        Set(value As Boolean)
        End Set
    End Property

    Public ReadOnly Property Connectionpk As Integer Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.Connectionpk
        Get
            Return _nmcon.PrimaryKey
        End Get
    End Property

    Public ReadOnly Property IsConnected As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.IsConnected
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' There is no persistent connection: each push and each heartbeat creates and disposes its own
    ''' HttpClient.
    ''' </summary>
    Public ReadOnly Property ConnectEachTime As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.ConnectEachTime
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Replaces the settings object; the heartbeat handler reads _parent._nmcon, so it sees the new
    ''' settings too.
    ''' </summary>
    Public Sub BuildConGetSettings(nmcon As DAL.OBJ.NMConnection) Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.BuildConGetSettings
        _nmcon = nmcon

    End Sub

    Public Sub OtherInit(Of t)(obj As t) Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.OtherInit
    End Sub

    Public Sub HandleExtraStuffonMainThread() Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.HandleExtraStuffonMainThread
    End Sub

    Public Sub Init(debugger As DebugSettings.IDebugBase) Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.Init
        Me.Debugger = debugger
    End Sub

    ''' <summary>
    ''' Returns True whether the heartbeat is skipped or started; runheartbeat is Async Sub, so the
    ''' post is still in flight when this returns and its result is only logged.
    ''' </summary>
    Public Function SendHeartBeat() As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.SendHeartBeat
        ' Without the ServiceParent the heartbeat cannot be built, so say so
        ' where the next reader will see it.
        If _parent Is Nothing Then
            DF.DebugWrite("MOBILE_HEARTBEAT_SKIPPED ServiceParent is Nothing - this connection object was never given its ServiceBase, so no heartbeat can be built. Restart the service.")
            Return True
        End If
        runheartbeat()
        Return True
    End Function
    Public Sub UpdateOnlineStatus(lst As List(Of NMLogic.LogicServiceFuncs.ISDevicInfo)) Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.UpdateOnlineStatus
        _HeartBeatHandler.UpdateOnlineStatus(lst)
    End Sub
    Public Function GetConnectionList() As DAL.ConnectionList Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.GetConnectionList

        Return _HeartBeatHandler.GetConnectionList

    End Function

    ''' <summary>
    ''' Returns True as soon as runrequest has started; delivery success or failure is known only
    ''' from the log lines written later.
    ''' </summary>
    Public Function SendMessage(oo As NMLogic.LogicServiceFuncs.OutputObject) As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.SendMessage
        Dim oo_sb = TryCast(oo, OutputStringBuilder)
        If oo_sb Is Nothing Then
            oo_sb = New OutputStringBuilder(oo)
        End If
        runrequest(oo_sb)
        Return True
    End Function

    Public Function Open() As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.Open
    End Function

    Public Function Close() As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.Close
    End Function

    ''' <summary>
    ''' Async Sub, so no caller can await it or see its exceptions; every failure is caught and
    ''' logged below.
    ''' </summary>
    Public Async Sub runrequest(oo As OutputStringBuilder)
        Try
            Using client As HttpClient = New HttpClient()
                If oo.url = "" Then
                    oo.BuildUrl(_nmcon)
                End If
                DF.DebugWrite("sending to Url: " & oo.url)
                Dim builtmessage = oo.MessageBuilt

                If builtmessage = "" Then
                    oo.BuildRequest()
                    builtmessage = oo.MessageBuilt
                End If
                ' MultiSendCount sends the same push as several copies, spaced by
                ' the configured delay; at least one copy is always sent.
                Dim maxcount = Math.Max(1, CInt(_nmcon.MultiSendCount))
                Dim spacingms As Integer = _nmcon.MobileAppMultiSendDelayMs

                ' Every copy goes out even when an earlier one answers OK.
                Dim statuses As New List(Of String)
                Dim response As HttpResponseMessage = Nothing
                For copy = 0 To maxcount - 1
                    ' A post that throws, such as on a network error, jumps to the outer Catch, so
                    ' the remaining copies are not sent and UpdateMam is not called.
                    Dim waitfor As Task(Of HttpResponseMessage) = client.PostAsync(oo.url, New StringContent(builtmessage, System.Text.Encoding.UTF8, "application/json"))

                    response = Await waitfor
                    Try
                        statuses.Add(If(response IsNot Nothing, CInt(response.StatusCode).ToString, "none"))
                    Catch
                        statuses.Add("?")
                    End Try
                    If copy < maxcount - 1 AndAlso spacingms > 0 Then Await Task.Delay(spacingms)
                Next
                ' If the copies did not all answer the same way, say so rather than let the line
                ' below speak for all of them; the last is the one judged.
                Try
                    ' Statuses such as 200,500,200 have more than one distinct value and trigger
                    ' the PARTIAL line; a uniform list stays silent.
                    If statuses.Distinct.Count > 1 Then
                        DF.DebugWrite("MOBILE_PUSH_PARTIAL" & Who(oo) &
                            " statuses=" & String.Join(",", statuses) & " of " & maxcount & " copies" &
                            " - the copies did NOT all get the same answer, and only the last one is judged below." &
                            " Treat the line after this as describing the final copy only.")
                    End If
                Catch
                End Try
                ' Only the final copy's response decides OK or FAIL and whether the alert is
                ' registered for timeout.
                UpdateMam(oo, response)
            End Using
        Catch ex As Exception
            Dim msg = "Mobile-app send failed"
            ' The details are added inside their own Try, so a failing field read cannot stop the
            ' exception itself from being logged.
            Try
                msg = msg & " device=" & NMCon.DeviceName & " url=" & oo.url & " msg=" & oo.msg
            Catch
            End Try
            DF.WriteEX(msg, ex)
        End Try

    End Sub
    Private Async Sub runheartbeat()
        Try
            Dim port = _nmcon.MobileAppHeartbeatPort

            ' Unlike the push URL, the heartbeat URL always carries a port, falling back to 8000
            ' when none is configured.
            If port = Nothing Then port = 8000

            Dim strheartbeat = _HeartBeatHandler.GetJstring

            ' An empty roster means nothing to report, so no request is made; GetJstring has
            ' already logged why.
            If strheartbeat = "" Then Exit Try
            Using client As HttpClient = New HttpClient()
                Dim url = "http://" & _nmcon.IPAddress & ":" & port & "/api/PushNotification/PushMobileStatus"
                DF.DebugWrite("sending to Url: " & url)


                Dim Waitfor As Task(Of HttpResponseMessage) = client.PostAsync(url, New StringContent(strheartbeat, System.Text.Encoding.UTF8, "application/json"))
                Dim responce = Await Waitfor

                Dim response = CType(responce, HttpResponseMessage)

                ' Only 200 counts as success here, while UpdateMam accepts any 2xx; another 2xx
                ' answer is logged as a heartbeat failure.
                If response.StatusCode <> HttpStatusCode.OK Then
                    ' Log the body so the server's reason for rejecting the roster is kept.
                    Dim rbody As String = ""
                    Try
                        ' The same flattening as ReadBody, but capped at 400 characters, with a
                        ' Nothing body treated as empty.
                        rbody = If(response.Content.ReadAsStringAsync().Result, "").Replace(vbCr, " ").Replace(vbLf, " ").Trim()
                        If rbody.Length > 400 Then rbody = rbody.Substring(0, 400) & "..."
                    Catch ex As Exception
                        rbody = "<unreadable: " & ex.Message & ">"
                    End Try
                    DF.DebugWrite("MOBILE_HEARTBEAT_FAIL " & CInt(response.StatusCode) & " " & response.StatusCode.ToString & " url=" & url & " body=" & rbody)
                    DF.DebugWrite(strheartbeat)
                Else
                    ' The roster is logged as sent; receipt by any handset is shown only by its
                    ' own heartbeat rows.
                    DF.DebugWrite("sent" & strheartbeat)
                End If
            End Using

        Catch ex As Exception
            DF.WriteEX("", ex)
        End Try
    End Sub


End Class
End Namespace
