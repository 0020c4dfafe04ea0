Imports System.Net
Imports System.Net.Http
Imports System.Net.Sockets
Imports System.Text

Namespace MobileDiagnostics
    ''' <summary>
    ''' The result of sending a single JSON POST (or GET) to the Mobile Push Notification API.
    ''' It keeps the transport outcome (whether the server could be reached at all), the HTTP
    ''' status plus its reason-phrase, and the full response body (which usually carries the
    ''' fault message itself), and can deliver a plain-language diagnosis.
    ''' </summary>
    Public Class PushProbeResult
        ''' <summary>The URL that was posted to.</summary>
        Public Property Url As String = ""
        ''' <summary>The HTTP status code returned by the server (0 if there was no response).</summary>
        Public Property StatusCode As Int32 = 0
        ''' <summary>The HTTP reason phrase ("OK", "BadRequest", "NotFound", ...).</summary>
        Public Property ReasonPhrase As String = ""
        ''' <summary>The response body returned by the server - usually a plain-text or JSON fault message.</summary>
        Public Property Body As String = ""
        ''' <summary>The elapsed time of the request in milliseconds.</summary>
        Public Property ElapsedMs As Int64 = 0
        ''' <summary>The transport error, if the request did not reach the server at all.</summary>
        Public Property TransportError As String = ""

        ''' <summary>
        ''' True if the request reached the server and a response came back at all.
        ''' </summary>
        Public ReadOnly Property Reached As Boolean
            Get
                ' Reached depends only on TransportError being empty. Send fills that only in its
                ' outer catch, so any HTTP response, 4xx and 5xx included, still counts as
                ' reached.
                Return TransportError = ""
            End Get
        End Property

        ''' <summary>
        ''' True if the server accepted the request (2xx).
        ''' </summary>
        Public ReadOnly Property Ok As Boolean
            Get
                ' Needs both a response and a status from 200 to 299, so a 404 that came back is
                ' Reached but not Ok.
                Return Reached AndAlso StatusCode >= 200 AndAlso StatusCode < 300
            End Get
        End Property

        ''' <summary>
        ''' A single "200 OK (242ms)" / "404 NotFound (31ms)" / "no response - ..." line.
        ''' </summary>
        Public ReadOnly Property StatusLine As String
            Get
                If Not Reached Then Return "no response - " & TransportError
                ' For example, StatusCode 404, ReasonPhrase "NotFound" and ElapsedMs 31 give "404
                ' NotFound (31ms)".
                Return StatusCode & " " & ReasonPhrase & " (" & ElapsedMs & "ms)"
            End Get
        End Property

        ''' <summary>
        ''' The plain-language diagnosis: which server-side condition caused the notification
        ''' to fail, so the operator knows whether this is a server fault to report and fix, a
        ''' handset to re-register, or nothing at all. Empty when the send succeeded.
        ''' </summary>
        Public ReadOnly Property Diagnosis As String
            Get
                If Not Reached Then
                    Return "Could not reach the push server at all. Check the IP address and port on the mobile connection, that the IIS site is started, and that no firewall is blocking it."
                End If

                ' The body is lower-cased once so the phrase checks below match any casing. A
                ' Nothing body becomes empty and falls through to the status checks.
                Dim b As String = If(Body, "").ToLower()

                'Prioritise the body content over the status code - the status alone can misdiagnose the fault.
                'The push server resolved the device but it has no token.
                If b.Contains("device token is not found") Then
                    Return "The push server looked up this device (sp_GetAppDeviceToken) and found no token. The handset has never completed registration, or its row was de-allocated. Re-register the app on the handset."
                End If

                ' These phrase checks run before the status checks, so a 404 or 500 whose body
                ' names the fault gets that diagnosis. A 2xx body containing one of these phrases
                ' also returns a diagnosis.
                If b.Contains("register device not found") OrElse b.Contains("device not found") Then
                    Return "The push server does not recognise this ServiceDevice_ID. The device row in SelbeNor and the registration the handset performed do not match - de-allocate and re-register the handset."
                End If

                If b.Contains("user not found") Then
                    Return "The push server could not resolve the user for this device. Check the device's User and that the attendant is signed in."
                End If

                ' Only this branch and the generic rejection below echo the raw Body to the
                ' operator.
                If b.Contains("mobile token is required") OrElse b.Contains("message is required") OrElse b.Contains("message title is required") Then
                    Return "The push server rejected the payload as incomplete: " & Body
                End If

                If b.Contains("failed after retries") OrElse b.Contains("firebaseexception") Then
                    Return "The push server reached Firebase but Firebase rejected the send - usually an expired or unregistered token. Re-register the app on the handset."
                End If

                'Only when the body has nothing actionable, fall back to the status code.
                If StatusCode = 404 Then Return "404 - the endpoint is not on this server. Check the port: the push API and the heartbeat API are two different sites."
                ' Only reached when the body matched none of the phrases above.
                If StatusCode = 500 Then Return "500 - the push server threw. Check its PushSendLog for today and the Windows event log on the API server."

                ' Covers any other non-2xx status, including 3xx.
                If Not Ok Then Return "The push server rejected the request: " & Body

                ' Empty only for a 2xx response whose body matched none of the phrases.
                Return ""
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Stateless HTTP probes used to diagnose mobile push notification problems:
    ''' a POST and a GET probe returning the full outcome including the response body,
    ''' a TCP reachability probe, and helpers building the URLs from a mobile connection.
    ''' </summary>
    Public Class PushApiProbe
        ''' <summary>Default probe timeout.</summary>
        Public Const DefaultTimeoutMs As Int32 = 10000

        ''' <summary>
        ''' POSTs a JSON body to a URL and returns the full outcome.
        ''' </summary>
        Public Shared Function Post(url As String, json As String, Optional timeoutMs As Int32 = DefaultTimeoutMs) As PushProbeResult
            Return Send(url, json, timeoutMs)
        End Function

        ''' <summary>
        ''' GETs a URL and returns the full outcome.
        ''' </summary>
        Public Shared Function [Get](url As String, Optional timeoutMs As Int32 = DefaultTimeoutMs) As PushProbeResult
            ' Passing Nothing as the body is what makes Send issue a GET. A Post call with a
            ' Nothing json therefore also sends a GET.
            Return Send(url, Nothing, timeoutMs)
        End Function

        Private Shared Function Send(url As String, json As String, timeoutMs As Int32) As PushProbeResult
            Dim r As New PushProbeResult With {.Url = url}

            Dim sw As Stopwatch = Stopwatch.StartNew()
            Try
                ' Each probe gets its own HttpClient. Timeout covers the whole request, so a slow
                ' server ends as a TransportError rather than a status code.
                Using client As New HttpClient()
                    client.Timeout = TimeSpan.FromMilliseconds(timeoutMs)

                    Dim response As HttpResponseMessage
                    If json Is Nothing Then
                        ' .Result blocks until a response or the timeout. Failures arrive wrapped
                        ' in an AggregateException, which is why InnerMost is used below.
                        response = client.GetAsync(url).Result
                    Else
                        Dim content As New StringContent(json, Encoding.UTF8, "application/json")
                        response = client.PostAsync(url, content).Result
                    End If

                    ' Elapsed time is taken once the response arrives, before the body is read.
                    sw.Stop()
                    r.ElapsedMs = sw.ElapsedMilliseconds
                    r.StatusCode = CInt(response.StatusCode)
                    r.ReasonPhrase = response.ReasonPhrase

                    'Keep the response body - on a 404/500 it usually carries the fault message
                    Try
                        ' A body read failure is caught on its own, so the status and timing are
                        ' kept and Reached stays true.
                        r.Body = (If(response.Content.ReadAsStringAsync().Result, "")).Trim()
                    Catch bex As Exception
                        r.Body = "<body unreadable: " & bex.Message & ">"
                    End Try
                End Using
            Catch ex As Exception
                sw.Stop()
                r.ElapsedMs = sw.ElapsedMilliseconds
                ' The innermost message names the socket-level cause instead of the wrapper text.
                r.TransportError = InnerMost(ex).Message
            End Try

            Return r
        End Function

        ''' <summary>
        ''' Returns ex itself when it has no InnerException.
        ''' </summary>
        Private Shared Function InnerMost(ex As Exception) As Exception
            Dim e As Exception = ex
            While e.InnerException IsNot Nothing
                e = e.InnerException
            End While
            Return e
        End Function

        ''' <summary>
        ''' True if a TCP handshake to host:port succeeds within the timeout - a pure
        ''' port-reachability probe that needs no HTTP at all.
        ''' </summary>
        Public Shared Function TcpConnect(host As String, port As Int32, ByRef serr As String, Optional timeoutMs As Int32 = 4000) As Boolean
            serr = ""
            Try
                Using client As New TcpClient()
                    Dim ar = client.BeginConnect(host, port, Nothing, Nothing)
                    ' BeginConnect has no timeout of its own, so WaitOne bounds the wait. On
                    ' timeout the Using block disposes the client, abandoning the pending connect.
                    If Not ar.AsyncWaitHandle.WaitOne(timeoutMs) Then
                        serr = "timed out after " & timeoutMs & "ms"
                        Return False
                    End If
                    ' EndConnect rethrows a refused or failed connect, and the catch turns that
                    ' into serr.
                    client.EndConnect(ar)
                    Return True
                End Using
            Catch ex As Exception
                serr = InnerMost(ex).Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Builds the notification send URL from a mobile connection.
        ''' </summary>
        Public Shared Function BuildSendUrl(nmcon As DAL.OBJ.NMConnection) As String
            Dim port As String = ""
            Select Case nmcon.MobileAppPushNotificationPort
                Case 0, 80 'omit
                Case Else
                    port = ":" & nmcon.MobileAppPushNotificationPort
            End Select
            Return "http://" & nmcon.IPAddress & port & "/api/PushNotification/SendNotification"
        End Function

        ''' <summary>
        ''' Builds the heartbeat (PushMobileStatus) URL from a mobile connection, using the
        ''' resolved heartbeat port (fallback 8000).
        ''' </summary>
        Public Shared Function BuildHeartbeatUrl(nmcon As DAL.OBJ.NMConnection) As String
            ' The port is always written here, even when it is 80.
            Return "http://" & nmcon.IPAddress & ":" & EffectiveHeartbeatPort(nmcon) & "/api/PushNotification/PushMobileStatus"
        End Function

        ''' <summary>
        ''' The effective heartbeat port - falling back to 8000 when unset.
        ''' </summary>
        Public Shared Function EffectiveHeartbeatPort(nmcon As DAL.OBJ.NMConnection) As Int32
            Dim port As Int32 = nmcon.MobileAppHeartbeatPort
            ' 0 means unset.
            If port = 0 Then port = 8000
            Return port
        End Function

        ''' <summary>
        ''' The effective push port - falling back to 80 when unset.
        ''' </summary>
        Public Shared Function EffectivePushPort(nmcon As DAL.OBJ.NMConnection) As Int32
            Dim port As Int32 = nmcon.MobileAppPushNotificationPort
            If port = 0 Then port = 80
            Return port
        End Function

        ''' <summary>
        ''' The Swagger OpenAPI document URL for a host/port.
        ''' </summary>
        Public Shared Function SwaggerUrl(host As String, port As Int32) As String
            Dim p As String = ""
            ' Only 80 is omitted here, so port 0 yields ":0".
            If port <> 80 Then p = ":" & port
            Return "http://" & host & p & "/swagger/v1/swagger.json"
        End Function
    End Class
End Namespace
