Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Security.Cryptography
Imports NMApp
Imports DebugSettings
Imports Newtonsoft.Json.Linq

Namespace MobileDiagnostics

    ' MobileDiagListener - the inbound LAN HTTP sink for handset logs.
    '
    ' It runs its own HttpListener bound to all interfaces ("http://+:8010/...")
    ' so a handset on the store LAN can reach it.
    '
    ' WIRE CONTRACT:
    '   POST http://<lan-host>:<Port><PathPrefix>   body = JSON
    '     {"DeviceName","Type","Message","Date","ServiceDeviceID","UsersAvaillUpdateID",...}
    '     "Message" carries the handset's recent log lines.
    '   GET  <PathPrefix> -> a 200 "{"stored":false,"detail":"..."}" probe reply.
    '   200 -> {"stored":true,...} on a good store.
    '
    ' Every received body is stored (append-only text files, one per day,
    ' in the NMApp.Registry.Inst log-file folder). This is a diagnostics
    ' sink; it does not interpret content. A store failure returns stored:false.
    Public Class MobileDiagListener

        Public Const Port As Integer = 8010
        Public Const PathPrefix As String = "/api/MobileDiag/"
        ' GET /api/MobileNotifyGroups/?user=<nmUser_ID> asks which
        ' notification groups a handset's user may use.
        Public Const PathGroups As String = "/api/MobileNotifyGroups/"
        ' GET /api/MobileReminderPolicy/ asks which reminder lengths, hidden
        ' tiles, logout PIN hash, message of the day and locked alert screen
        ' setting the handset should use. The values come from NMApp.Registry.
        Public Const PathPolicy As String = "/api/MobileReminderPolicy/"
        ' POST <lanhost>:<port><PathCallDiag> - the handset's ring state:
        '   {"MobileAppMessage_ID":N,"RingVolume":N,"NotificationVolume":N,
        '    "DoNotDisturb":N,"ScreenLocked":bool,"Network":n,
        '    "ServiceDevice_ID":N,"NMUser_ID":N,"RSSI":n,"ReceivedUTC":n}
        ' which is appended as a snapshot to a per-message file so changes
        ' between snapshots can be seen.
        Public Const PathCallDiag As String = "/api/MobileCallDiag/"
        ' GET <lanhost>:<port><PathSignedInUser>?device=<deviceid>
        ' returns who is signed in on that handset - a DB read of the
        ' user availability roster rows for the device.
        Public Const PathSignedInUser As String = "/api/MobileSignedInUser/"

        Private _listener As HttpListener
        Private _thread As Thread
        Private _stopping As Boolean = False

        Private _logger As IDebugBase

        ' Serializes appends so concurrent handler threads never interleave
        ' bytes in a file.
        Private ReadOnly _lock As New Object()

        ' Process-local counter of successfully stored uploads, reported by
        ' the GET probe.
        Private _received As Long = 0

        ' Fallback reminder lengths, used when the registry holds no
        ' positive value or cannot be read.
        Public Const DefaultNotifyMs As Integer = 5000
        Public Const DefaultVibrateMs As Integer = 1000

        ' Maximum length of the message of the day sent to a handset.
        Public Const MotdMaxChars As Integer = 2000

        ' Tile ids the handset knows. Hidden-tile entries that are not in this
        ' list are logged and dropped, and handset tile lists are compared
        ' against it.
        Public Shared ReadOnly KnownTiles As String() = {
            "compliance_rl", "incident_reg_rl", "testDiagnosticsRl",
            "eventHistoryRl", "eventRl", "notifyGrupRl", "soundRl", "zoneRl",
            "createcall", "silenceSoundsRl"}

        Public Sub New(ByVal logger As IDebugBase)
            _logger = logger
        End Sub

        Private Sub Write(ByVal msg As String)
            Try
                If _logger IsNot Nothing Then _logger.DebugWrite(msg)
            Catch
            End Try
        End Sub

        Public Sub StartMe()
            Try
                If Not HttpListener.IsSupported Then
                    Write("MOBILE_DIAG_LISTENER not started - HttpListener unsupported on this OS")
                    Return
                End If
                Dim paths As String() = {PathPrefix, PathGroups, PathPolicy,
                                         PathCallDiag, PathSignedInUser}
                _listener = New HttpListener()
                ' "+" binds every interface. One listener, several route prefixes.
                For Each path As String In paths
                    _listener.Prefixes.Add("http://+:" & Port & path)
                Next
                _listener.Start()
                _thread = New Thread(AddressOf Loopme)
                _thread.IsBackground = True
                _thread.Name = "MobileDiagListener"
                _thread.Start()
                Write("MOBILE_DIAG_LISTENER listening on http://+:" & Port & " routes: " & String.Join(" ", paths))
            Catch ex As Exception
                Write("MOBILE_DIAG_LISTENER FAILED to start on port " & Port & " - " & ex.Message & ". If this is an access-denied error, run:  netsh http add urlacl url=http://+:" & Port & "/api/MobileDiag/ user=""NT AUTHORITY\SYSTEM""")
                _listener = Nothing
            End Try
        End Sub

        Public Sub StopMe()
            _stopping = True
            Try
                If _listener IsNot Nothing Then
                    _listener.Stop()
                    _listener.Close()
                End If
            Catch
            End Try
            _listener = Nothing
        End Sub

        Private Sub Loopme()
            While Not _stopping
                Dim ctx As HttpListenerContext = Nothing
                Try
                    ctx = _listener.GetContext()
                Catch ex As Exception
                    ' _listener.Stop/Close from StopMe unblocks this with a
                    ' throw - swallow it if we are shutting down.
                    If _stopping Then Exit While
                    Write("MOBILE_DIAG_LISTENER accept failed - " & ex.Message)
                    Continue While
                End Try

                Try
                    Handle(ctx)
                Catch ex As Exception
                    Write("MOBILE_DIAG_LISTENER handler threw - " & ex.Message)
                    Try
                        Reply(ctx, 500, "handler error")
                    Catch
                    End Try
                End Try
            End While
        End Sub

        Private Sub Reply(ByVal ctx As HttpListenerContext, ByVal code As Integer, ByVal body As String, Optional ByVal stored As Boolean = False)
            Try
                ctx.Response.StatusCode = code
                ctx.Response.ContentType = "application/json"
                Dim b As Byte() = Encoding.UTF8.GetBytes("{""stored"":" & If(stored, "true", "false") & ",""detail"":""" & EscapeJson(body) & """}")
                ctx.Response.ContentLength64 = b.Length
                ctx.Response.OutputStream.Write(b, 0, b.Length)
                ctx.Response.OutputStream.Flush()
                ctx.Response.Close()
            Catch
            End Try
        End Sub

        ' Lowercase-hex SHA-256 of a string. The policy answer carries the
        ' logout PIN only as this hash. "" for a blank input, so "no PIN set"
        ' is one value on the wire.
        Private Shared Function Sha256Hex(ByVal s As String) As String
            If (s Is Nothing) OrElse (s = "") Then Return ""
            Try
                Using sha As SHA256 = SHA256.Create()
                    Dim hash As Byte() = sha.ComputeHash(Encoding.UTF8.GetBytes(s))
                    Dim sb As New StringBuilder(hash.Length * 2)
                    For Each x As Byte In hash
                        sb.Append(x.ToString("x2"))
                    Next
                    Return sb.ToString()
                End Using
            Catch
                Return ""
            End Try
        End Function

        Private Function EscapeJson(ByVal s As String) As String
            If s Is Nothing Then Return ""
            Return s.Replace("\", "\\").Replace("""", "\""").Replace(ControlChars.Cr, " ").Replace(ControlChars.Lf, " ")
        End Function

        ' POST <lanhost>:<port><PathCallDiag> - the handset's ring state.
        ' Every snapshot is appended to a per-mobile-app-message file; the
        ' fields of interest go into a compact summary line while the whole
        ' raw body is stored verbatim.
        Private Sub HandleCallDiag(ByVal ctx As HttpListenerContext, ByVal verb As String, ByVal remote As String)
            If verb <> "POST" Then
                Reply(ctx, 405, "use POST")
                Return
            End If
            Dim raw As String
            Using sr As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                raw = sr.ReadToEnd()
            End Using
            If (raw Is Nothing) OrElse (raw.Trim() = "") Then
                Write("MOBILE_CALLDIAG rejected - empty body remote=" & remote)
                Reply(ctx, 400, "empty body")
                Return
            End If

            Dim mam As String = ""
            Dim compact As New List(Of String)
            Try
                Dim j As JObject = JObject.Parse(raw)
                ' The first spelling of the message id that has a value wins.
                For Each k As String In {"mobileAppMessage_Id", "mobileAppmessage_Id",
                                         "mobileappmessage_id", "MobileAppMessage_ID"}
                    Dim v As String = GetStr(j, k)
                    If v <> "" Then
                        mam = v
                        Exit For
                    End If
                Next

                For Each k As String In {"serviceDevice_ID", "nmUser_ID",
                                         "ringVolume", "notificationVolume",
                                         "screenLocked", "doNotDisturb",
                                         "network", "rssi", "receivedUtc"}
                    Dim v As String = GetStr(j, k)
                    If v <> "" Then compact.Add(k & "=" & v)
                Next
            Catch ex As Exception
                ' Not JSON: stored verbatim as an unfiled snapshot.
                Write("MOBILE_CALLDIAG body was not valid JSON (" & ex.Message & ") - storing verbatim")
            End Try

            Dim stored As Boolean = False
            Dim werr As String = ""
            Dim where As String = ""
            Try
                where = AppendCallSnapshot(mam, raw, remote)
                stored = True
            Catch ex As Exception
                werr = ex.Message
            End Try

            Dim filing As String = If(mam = "", "UNFILED (no mobileAppMessage_Id in the body)", "mam=" & mam)
            Dim summary As String = "call snapshot " & filing & " remote=" & remote &
                " bytes=" & raw.Length & If(compact.Count = 0, "", " " & String.Join(" ", compact))
            Write("MOBILE_CALLDIAG " & If(stored, "stored", "STORE FAILED") & " " & summary & If(stored, " file=" & where, " error=" & werr))
            ' Failed or unfiled saves are logged at the lower level.
            ToAppLog(summary, raw, If(stored AndAlso mam <> "",
                                      AppLogging.AppLogLevel.Information,
                                      AppLogging.AppLogLevel.Error))

            If stored Then
                Reply(ctx, 200, "stored", True)
            Else
                Reply(ctx, 500, If(werr = "", "write failed", werr))
            End If
        End Sub

        ' Append one timestamped snapshot block to the per MobileAppMessage_ID
        ' file. Without a mobileAppMessage_ID it goes to its own file in the
        ' "unfiled" folder.
        Private Function AppendCallSnapshot(ByVal mam As String, ByVal raw As String, ByVal remote As String) As String
            Dim dir As String = LogDirectory
            If dir Is Nothing OrElse dir = "" Then
                Throw New Exception("NMApp.Registry LogFilePath is not set, so there is nowhere to write")
            End If
            dir = Path.Combine(dir, "MobileCallDiag")
            If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)

            Dim base As String
            If mam = "" Then
                dir = Path.Combine(dir, "unfiled")
                If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
                base = DateTime.Now.ToString("yyyy-MM-dd_HH-mm-ss-fff") & ".json"
            Else
                Dim sb As New StringBuilder()
                For Each c As Char In mam
                    If Char.IsDigit(c) Then sb.Append(c)
                Next
                If sb.Length = 0 Then sb.Append("bad")
                base = sb.ToString() & ".json"
            End If
            Dim filePath As String = Path.Combine(dir, base)

            ' Header line per snapshot: stamp, remote, byte size, then the
            ' verbatim raw body.
            Dim block As String = "=== " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") &
                                  " remote=" & remote & " bytes=" & raw.Length &
                                  " ===" & ControlChars.NewLine & raw & ControlChars.NewLine
            SyncLock _lock
                Using fs As New FileStream(filePath, FileMode.Append, FileAccess.Write, FileShare.Read)
                    Dim bytes As Byte() = Encoding.UTF8.GetBytes(block)
                    fs.Write(bytes, 0, bytes.Length)
                    fs.Flush(True)
                End Using
            End SyncLock
            Return filePath
        End Function

        Private Function Append(ByVal devicename As String, ByVal msgtype As String, ByVal stamp As String, ByVal sdid As String, ByVal uauid As String, ByVal message As String, ByVal raw As String, ByVal remote As String) As Boolean
            Dim dir As String = LogDirectory
            If dir Is Nothing OrElse dir = "" Then
                Throw New Exception("NMApp.Registry LogFilePath is not set, so there is nowhere to write")
            End If
            If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)

            ' Compact header line + the log body.
            ' Every token falls back to "?" when the sender omitted it.
            Dim sb As New StringBuilder()
            sb.AppendLine("=== " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") &
                          " device=" & If(sdid = "", "?", sdid) &
                          " name=" & If(devicename = "", "?", devicename) &
                          " type=" & If(msgtype = "", "?", msgtype) &
                          " nmUser_ID=" & If(uauid = "", "?", uauid) &
                          " handsetDate=" & If(stamp = "", "?", stamp) &
                          " remote=" & If(remote Is Nothing OrElse remote = "", "?", remote) &
                          " bytes=" & raw.Length & " ===")
            ' No Message field at all - store the verbatim body.
            If message Is Nothing OrElse message = "" Then
                sb.AppendLine("(no Message field; raw body follows)")
                sb.AppendLine(raw)
            Else
                sb.AppendLine(message)
            End If

            SyncLock _lock
                Using fs As New FileStream(LogFileForToday, FileMode.Append, FileAccess.Write, FileShare.Read)
                    Dim b As Byte() = Encoding.UTF8.GetBytes(sb.ToString())
                    fs.Write(b, 0, b.Length)
                    fs.Flush(True)
                End Using
            End SyncLock
            Return True
        End Function

        ' Mirrors a handset posting into the application log.
        Private Sub ToAppLog(ByVal summary As String, ByVal detail As String,
                             Optional ByVal level As AppLogging.AppLogLevel = AppLogging.AppLogLevel.Information)
            Try
                AppLogging.AppLogger.Inst.Log(level, "APK", summary,
                    {"APK", "Mobile"}, detail, False)
            Catch
            End Try
        End Sub

        ' Routes a request to its handler; anything else is the
        ' /api/MobileDiag/ log ingest (GET probe or POST upload).
        Private Sub Handle(ByVal ctx As HttpListenerContext)
            Dim verb As String = If(ctx.Request.HttpMethod, "").ToUpper()
            Dim remote As String = "?"
            Try
                If ctx.Request.RemoteEndPoint IsNot Nothing Then remote = ctx.Request.RemoteEndPoint.Address.ToString()
            Catch
            End Try

            ' Route by path. The other routes return early; everything else
            ' falls through to the /api/MobileDiag/ ingest.
            Try
                Dim route As String = (If(ctx.Request.Url.AbsolutePath, "")).TrimEnd("/"c)
                If String.Equals(route, PathGroups.TrimEnd("/"c), StringComparison.OrdinalIgnoreCase) Then
                    HandleGroups(ctx, verb, remote)
                    Return
                End If
                If String.Equals(route, PathPolicy.TrimEnd("/"c), StringComparison.OrdinalIgnoreCase) Then
                    HandlePolicy(ctx, verb, remote)
                    Return
                End If
                If String.Equals(route, PathCallDiag.TrimEnd("/"c), StringComparison.OrdinalIgnoreCase) Then
                    HandleCallDiag(ctx, verb, remote)
                    Return
                End If
                If String.Equals(route, PathSignedInUser.TrimEnd("/"c), StringComparison.OrdinalIgnoreCase) Then
                    HandleSignedInUser(ctx, verb, remote)
                    Return
                End If
            Catch ex As Exception
                Write("MOBILE_ROUTE error - " & ex.Message)
                Reply(ctx, 500, "route error")
                Return
            End Try

            If verb = "GET" Then
                Write("MOBILE_DIAG probe (GET) from remote=" & remote)
                Reply(ctx, 200, "SelbeNor mobile diagnostics sink is up, POST here. stored_since_start=" & _received)
                Return
            End If
            If verb <> "POST" Then
                Reply(ctx, 405, "use POST")
                Return
            End If

            Dim body As String
            Using sr As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                body = sr.ReadToEnd()
            End Using
            If (body Is Nothing) OrElse (body.Trim() = "") Then
                Write("MOBILE_DIAG rejected - empty body")
                Reply(ctx, 400, "empty body")
                Return
            End If

            Dim devicename As String = ""
            Dim mstamp As String = ""
            Dim msgtype As String = ""
            Dim message As String = ""
            Dim sdid As String = ""
            Dim uauid As String = ""
            Try
                Dim j As JObject = JObject.Parse(body)
                devicename = GetStr(j, "DeviceName")
                msgtype = GetStr(j, "Type")
                message = GetStr(j, "Message")
                sdid = GetStr(j, "ServiceDeviceID")
                uauid = GetStr(j, "UsersAvaillUpdateID")
                ' Fall back to the other user id spellings.
                If uauid = "" Then uauid = GetStr(j, "nmUser_ID")
                If uauid = "" Then uauid = GetStr(j, "NMUserID")
                mstamp = GetStr(j, "Date")
            Catch ex As Exception
                ' Not parseable JSON - store the verbatim body as an
                ' UNPARSED message.
                msgtype = "UNPARSED"
                message = body
                Write("MOBILE_DIAG body was not valid JSON (" & ex.Message & ") - storing verbatim")
            End Try

            Dim stored As Boolean = False
            Dim werr As String = ""
            Try
                stored = Append(devicename, msgtype, mstamp, sdid, uauid, message, body, remote)
            Catch ex As Exception
                werr = ex.Message
                stored = False
            End Try

            Dim nlines As Integer = 0
            If message <> "" Then nlines = message.Split(ControlChars.Lf).Length
            Write("MOBILE_DIAG " & If(stored, "stored", "STORE FAILED") & " remote=" & remote & " bytes=" & body.Length & " lines=" & nlines & " device=" & If(sdid = "", "?", sdid) & " name=" & If(devicename = "", "?", devicename) & " type=" & If(msgtype = "", "?", msgtype) & If(werr = "", "", " error=" & werr))
            ' Mirror into AppLog.
            ToAppLog("handset log upload device=" & If(sdid = "", "?", sdid) &
                     " name=" & If(devicename = "", "?", devicename) &
                     " type=" & If(msgtype = "", "?", msgtype) &
                     " lines=" & nlines & " bytes=" & body.Length &
                     " remote=" & remote &
                     If(stored, "", " - STORE FAILED: " & werr),
                     If(message Is Nothing OrElse message = "", body, message),
                     If(stored, AppLogging.AppLogLevel.Information,
                     AppLogging.AppLogLevel.Error))
            CheckTileDrift(message, devicename)

            If stored Then
                _received += 1
                Reply(ctx, 200, "stored", True)
            Else
                Reply(ctx, 500, If(werr = "", "write failed", werr))
            End If
        End Sub

        Private Function GetStr(ByVal j As JObject, ByVal name As String) As String
            Dim t As JToken = j(name)
            If t Is Nothing Then
                ' Fallback: case-insensitive match on the property name.
                For Each p As JProperty In j.Properties()
                    If String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase) Then
                        t = p.Value
                        Exit For
                    End If
                Next
            End If
            If t Is Nothing OrElse t.Type = JTokenType.Null Then Return ""
            Return t.ToString()
        End Function

        ' The diagnostic output home is the folder NMApp.Registry.Inst
        ' (LogFilePath) points the other logs to.
        Public Shared ReadOnly Property LogDirectory As String
            Get
                Return NMApp.Registry.Inst.LogFilePath
            End Get
        End Property

        Public Shared ReadOnly Property LogFileForToday As String
            Get
                Return Path.Combine(LogDirectory, "MobileDiag_" & DateTime.Now.ToString("yyyy-MM-dd") & ".txt")
            End Get
        End Property

        ' GET /api/MobileSignedInUser/?device=<ServiceDeviceID> - tell the
        ' handset whether anyone is signed in on that device, and if so as
        ' whom, from the user availability roster rows of the device.
        '
        ' THE ANSWER SHAPE:
        '   {"device":n,"nmUser_ID":n,"rosterRowId":n,"loginStatus":n,
        '    "signedIn":<bool>,"source":"<how>"}
        ' source is "roster", "nouser", "stale", "none" or "error".
        Private Sub HandleSignedInUser(ByVal ctx As HttpListenerContext, ByVal verb As String, ByVal remote As String)
            If verb <> "GET" Then
                Reply(ctx, 405, "use GET")
                Return
            End If

            Dim device As Integer = 0
            Try
                Dim d As String = If(ctx.Request.QueryString("device"), "").Trim()
                If d = "" Then d = If(ctx.Request.QueryString("Device"), "").Trim()
                Integer.TryParse(d, device)
            Catch
            End Try
            If device <= 0 Then
                Write("MOBILE_SIGNEDIN rejected - no usable device parameter remote=" & remote)
                Reply(ctx, 400, "device parameter required")
                Return
            End If

            Dim userID As Integer = 0
            Dim rowID As Integer = 0
            Dim ls As Integer = 0
            Dim source As String = "none"
            ' Only a live roster row makes the answer signedIn=true.
            Dim signedIn As Boolean = False
            Dim staleRowsSeen As Integer = 0
            Dim liveRowsSeen As Integer = 0
            Try
                For Each uaup As DAL.OBJ.UserAvailUpdate In DAL.Serv.UserAvailUpdateSv.Inst.GetAllandParents()
                    If uaup Is Nothing OrElse uaup.GetDevicepk(NMApp.DeviceTypes.iPhone) <> device Then Continue For
                    If Not IsLiveSignIn(uaup.LoginStatus) Then
                        staleRowsSeen += 1
                        If rowID = 0 Then
                            rowID = CType(uaup.PrimaryKey, Integer)
                            ls = CInt(uaup.LoginStatus)
                        End If
                        Continue For
                    End If

                    liveRowsSeen += 1
                    ' Among live rows, the one with the highest primary key wins.
                    If uaup.PrimaryKey < rowID AndAlso signedIn Then
                        Continue For
                    End If

                    signedIn = True
                    rowID = CType(uaup.PrimaryKey, Integer)
                    ls = CInt(uaup.LoginStatus)
                    If uaup.NMUser_Parent IsNot Nothing Then
                        userID = CType(uaup.NMUser_Parent.PrimaryKey, Integer)
                        source = "roster"
                    Else
                        userID = 0
                        source = "nouser"
                    End If
                Next

                If Not signedIn Then
                    userID = 0
                    If staleRowsSeen > 0 Then
                        source = "stale"
                    Else
                        source = "none"
                    End If
                End If
                If liveRowsSeen > 1 Then
                    Write("MOBILE_SIGNEDIN ambiguous - device=" & device & " has " & liveRowsSeen & " live roster rows; answering with the highest rosterRowId=" & rowID)
                End If
            Catch ex As Exception
                ' A DB failure must never reach the handset as a fake answer.
                ' source=error tells it to decline to conclude.
                source = "error"
                userID = 0
                rowID = 0
                ls = 0
                signedIn = False
                staleRowsSeen = 0
                Write("MOBILE_SIGNEDIN lookup failed for device=" & device & " - " & ex.Message & " - answering source=error so the handset declines to conclude")
            End Try

            Dim ans As String = "{""device"":" & device &
                ",""nmUser_ID"":" & userID &
                ",""rosterRowId"":" & rowID &
                ",""loginStatus"":" & ls &
                ",""signedIn"":" & If(signedIn, "true", "false") &
                ",""source"":""" & source & """}"

            Write("MOBILE_SIGNEDIN device=" & device &
                " nmUser_ID=" & userID &
                " rosterRowId=" & rowID &
                " loginStatus=" & ls &
                " signedIn=" & signedIn &
                " source=" & source &
                " staleRowsSeen=" & staleRowsSeen &
                " remote=" & remote)

            Try
                ctx.Response.StatusCode = 200
                ctx.Response.ContentType = "application/json"
                Dim b As Byte() = Encoding.UTF8.GetBytes(ans)
                ctx.Response.ContentLength64 = b.Length
                ctx.Response.OutputStream.Write(b, 0, b.Length)
                ctx.Response.OutputStream.Flush()
                ctx.Response.Close()
            Catch
            End Try
        End Sub

        ' The login states that count as a live sign-in.
        Private Shared Function IsLiveSignIn(ByVal st As NMApp.Users.LoginStatus) As Boolean
            Select Case st
                Case NMApp.Users.LoginStatus.TEMPORARYLOGIN,
                     NMApp.Users.LoginStatus.INTEGRATEDLOGON,
                     NMApp.Users.LoginStatus.LOGON,
                     NMApp.Users.LoginStatus.LOGON_TRIGGERED_BY_VPN_CONDITION
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ' Tile drift detector - see KnownTiles. The handset logs an
        ' ENV_TILES line ("hideable=...") listing its tile ids. Any id the
        ' handset reports that this server does not know, or any known id the
        ' handset does not report, is logged so the two lists can be brought
        ' back in agreement.
        Private Sub CheckTileDrift(ByVal message As String, ByVal devicename As String)
            Try
                If message Is Nothing OrElse message = "" Then Return
                ' Find the first ENV_TILES line that carries "hideable=".
                Dim tilesLine As String = Nothing
                Dim found As Integer = 0
                Dim start As Integer = 0
                While True
                    Dim ix As Integer =
                        message.IndexOf("ENV_TILES", start, StringComparison.OrdinalIgnoreCase)
                    If ix < 0 Then Exit While
                    found += 1
                    ' The whole line of that report.
                    Dim rest As String = message.Substring(ix)
                    Dim nl As Integer = rest.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf})
                    If nl > 0 Then rest = rest.Substring(0, nl)
                    If rest.IndexOf("hideable=", StringComparison.OrdinalIgnoreCase) >= 0 Then
                        tilesLine = rest
                        Exit While
                    End If
                    ' A collapsed repeat without "hideable=" does not count.
                    start = ix + 9
                End While
                If found = 0 Then Return

                If tilesLine Is Nothing Then
                    Write("MOBILE_TILES " & found & " ENV_TILES line(s) found, none carrying 'hideable=' - no comparison made. Expected if they were all collapsed repeats.")
                    Return
                End If

                Dim hi As Integer = tilesLine.IndexOf("hideable=", StringComparison.OrdinalIgnoreCase)
                Dim handset As New List(Of String)()
                Dim pt As String = tilesLine.Substring(hi + 9)
                Dim candidates As String() = pt.Split(New Char() {","c, " "c, ";"c, "|"c, "["c, "]"c, """"c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                For Each token As String In candidates
                    Dim k As String = token.Trim()
                    If k.Length > 0 AndAlso Not handset.Contains(k) Then handset.Add(k)
                Next
                If handset.Count = 0 Then Return

                ' At least one entry must look like a tile id.
                Dim anyLetter As Boolean = False
                For Each t As String In handset
                    If Char.IsLetter(t.Chars(0)) Then
                        anyLetter = True
                        Exit For
                    End If
                Next
                If Not anyLetter Then
                    Write("MOBILE_TILES ENV_TILES hideable= did not parse as a list of tile ids, so no comparison was made. Value: " & tilesLine & " - if the APK format changed, CheckTileDrift needs updating.")
                    Return
                End If

                ' Ids only the handset has, and ids only the server has.
                Dim handsetHas As New List(Of String)()
                For Each t As String In handset
                    If Array.IndexOf(KnownTiles, t) < 0 Then handsetHas.Add(t)
                Next
                Dim serverHas As New List(Of String)()
                For Each t As String In KnownTiles
                    If Not handset.Contains(t) Then serverHas.Add(t)
                Next

                If handsetHas.Count = 0 AndAlso serverHas.Count = 0 Then Return

                Write("MOBILE_TILES_DRIFT device=" & If(devicename Is Nothing OrElse devicename = "", "?", devicename) &
                      " handsetHas=" & handset.Count & " serverKnows=" & KnownTiles.Length &
                      If(handsetHas.Count = 0, "", " - the HANDSET has tiles this server cannot hide or validate: " & String.Join(",", handsetHas)) &
                      If(serverHas.Count = 0, "", " - this SERVER lists tiles the handset does not report: " & String.Join(",", serverHas)) &
                      ". Update MobileDiagListener.KnownTiles (it feeds both this validation and the Hide App Tiles checklist on frmMobileConnectionEdit).")
            Catch
            End Try
        End Sub

        ' GET /api/MobileReminderPolicy/ - tell the handset its reminder
        ' lengths, hidden tiles, logout PIN hash, message of the day and
        ' locked alert screen setting, read from NMApp.Registry.
        Private Sub HandlePolicy(ByVal ctx As HttpListenerContext, ByVal verb As String, ByVal remote As String)
            If verb <> "GET" Then
                Reply(ctx, 405, "use GET")
                Return
            End If

            Dim notifyMs As Integer = DefaultNotifyMs
            Dim vibrateMs As Integer = DefaultVibrateMs
            Dim hiddenList As String = ""
            Dim logoutPin As String = ""
            Dim motd As String = ""
            Dim motdrev As Integer = 0
            Dim lockedAlert As Boolean = False
            Dim source As String = "registry"
            Try
                ' Re-read the registry so the answer reflects current settings.
                CType(NMApp.Registry.Inst, CodeEx.Reg.RegLm).ReadAll()
                Dim r As Integer = NMApp.Registry.Inst.MobileReminderNotifyMs
                Dim w As Integer = NMApp.Registry.Inst.MobileReminderVibrateMs
                ' Accept each independently: a single bad/zero value must not
                ' throw the other away.
                If r > 0 Then notifyMs = r
                If w > 0 Then vibrateMs = w
                hiddenList = If(NMApp.Registry.Inst.MobileHiddenTiles, "")
                logoutPin = If(NMApp.Registry.Inst.MobileLogoutPin, "")
                motd = If(NMApp.Registry.Inst.MobileMotdText, "")
                motdrev = NMApp.Registry.Inst.MobileMotdRevision
                lockedAlert = NMApp.Registry.Inst.MobileLockedAlertScreen
            Catch ex As Exception
                ' Registry unreadable - serve the defaults rather than throw.
                Write("MOBILE_POLICY registry read failed - " & ex.Message & " - serving defaults")
                source = "default (registry read failed)"
            End Try

            ' Clean the list down to known tile ids. Any unknown token is
            ' logged and dropped.
            Dim hiddenOut As New List(Of String)()
            For Each t As String In hiddenList.Split(","c)
                Dim tile As String = t.Trim()
                If tile.Length = 0 Then Continue For
                If Array.IndexOf(KnownTiles, tile) >= 0 Then
                    If Not hiddenOut.Contains(tile) Then hiddenOut.Add(tile)
                Else
                    Write("MOBILE_POLICY unknown tile id '" & tile & "' in MobileHiddenTiles - ignored. Known ids: " & String.Join(", ", KnownTiles))
                End If
            Next

            ' Size cap on the message of the day.
            If motd.Length > MotdMaxChars Then
                Write("MOBILE_POLICY motd is " & motd.Length & " chars - truncated to " & MotdMaxChars & " for the wire. Shorten it in the mobile connection settings.")
                motd = motd.Substring(0, MotdMaxChars)
            End If

            ' The logout PIN travels as a SHA-256 hash. "" means none set.
            Dim ans As String = "{""reminderVibrateMs"":" & vibrateMs &
                ",""reminderNotifyMs"":" & notifyMs &
                ",""hiddenTiles"":[" & String.Join(",", hiddenOut.Select(Function(t) """" & t & """")) & "]" &
                ",""logoutPinSha256"":""" & Sha256Hex(logoutPin) & """" &
                ",""motdText"":""" & EscapeJson(motd) & """" &
                ",""motdRevision"":""" & CType(motdrev, String) & """" &
                ",""lockedAlertScreen"":" & If(lockedAlert, "true", "false") & "}"

            Write("MOBILE_POLICY reminderNotifyMs=" & notifyMs &
                  " vibrateMs=" & vibrateMs &
                  " hiddenTiles=" & If(hiddenOut.Count = 0, "(none)", String.Join(",", hiddenOut)) &
                  " logoutPin=" & If(logoutPin Is Nothing OrElse logoutPin = "", "not set (logout unrestricted)", "SET") &
                  " motd=" & If(motd Is Nothing OrElse motd = "", "none", motd.Length & " chars rev " & motdrev) &
                  " lockedAlertScreen=" & If(lockedAlert, "on", "off") &
                  " source=" & source & " remote=" & remote)
            Try
                ctx.Response.StatusCode = 200
                ctx.Response.ContentType = "application/json"
                Dim b As Byte() = Encoding.UTF8.GetBytes(ans)
                ctx.Response.ContentLength64 = b.Length
                ctx.Response.OutputStream.Write(b, 0, b.Length)
                ctx.Response.OutputStream.Flush()
                ctx.Response.Close()
            Catch
            End Try
        End Sub

        ' GET /api/MobileNotifyGroups/?user=<nmUser_ID> - tell the handset
        ' which notification groups its user may use. If the filtered lookup
        ' fails, all groups are returned (fail open).
        Private Sub HandleGroups(ByVal ctx As HttpListenerContext, ByVal verb As String, ByVal remote As String)
            If verb <> "GET" Then
                Reply(ctx, 405, "use GET")
                Return
            End If

            ' The caller tells us who it is signed in as; 0 means no user.
            Dim uaid As Integer = 0
            Try
                Dim u As String = If(ctx.Request.QueryString("user"), "").Trim()
                If u = "" Then u = If(ctx.Request.QueryString("UserID"), "").Trim()
                Integer.TryParse(u, uaid)
            Catch
            End Try

            Dim open As Boolean = False
            Dim why As String = Nothing
            Dim gs As List(Of DAL.OBJ.NotifyGroup) = Nothing
            Try
                gs = DAL.Serv.NotifyGroupSv.Inst.GetLoginGroups(uaid, why)
            Catch ex As Exception
                ' A lookup failure fails OPEN: every group is returned.
                Write("MOBILE_GROUPS lookup failed for user=" & uaid & " - " & ex.Message & " - failing OPEN")
                open = True
            End Try
            If gs Is Nothing Then
                Try
                    gs = DAL.Serv.NotifyGroupSv.Inst.GetAllByPk()
                    open = True
                Catch ex As Exception
                    Write("MOBILE_GROUPS TOTAL FAILURE - " & ex.Message)
                    Reply(ctx, 500, "group lookup unavailable")
                    Return
                End Try
            End If

            ' The handset takes {notifyGroup_ID, groupName} pairs.
            Dim sb As New StringBuilder
            sb.Append("[")
            Dim n As Integer = 0
            For Each g As DAL.OBJ.NotifyGroup In gs
                If n > 0 Then sb.Append(",")
                sb.Append("{""notifyGroup_ID"":").Append(g.PrimaryKey)
                sb.Append(",""groupName"":""").Append(EscapeJson(If(g.GroupName, ""))).Append("""}")
                n += 1
            Next
            sb.Append("]")

            Write("MOBILE_GROUPS user=" & uaid & " returned=" & n & If(open, " (FAILED OPEN - all groups)", "") & If(String.IsNullOrEmpty(why), " filtered=yes", " filtered=NO allGroupsReturned because: " & why) & " remote=" & remote)
            Try
                ctx.Response.StatusCode = 200
                ctx.Response.ContentType = "application/json"
                Dim b As Byte() = Encoding.UTF8.GetBytes(sb.ToString())
                ctx.Response.ContentLength64 = b.Length
                ctx.Response.OutputStream.Write(b, 0, b.Length)
                ctx.Response.OutputStream.Flush()
                ctx.Response.Close()
            Catch
            End Try
        End Sub

    End Class

End Namespace
