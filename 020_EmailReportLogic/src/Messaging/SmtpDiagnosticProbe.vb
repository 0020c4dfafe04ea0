' Sends one test email by speaking SMTP directly over a TcpClient and returns a SmtpProbeResult
' with a success flag, the step that failed, the AUTH mechanisms offered and used, whether TLS was
' used, and a timestamped transcript. Each command goes through SendCmd, which writes the line,
' logs it and reads the full reply with ReadReply; an unexpected reply code goes to Fail, which
' records the step. All logging goes into _sb, which is reset at the start of each Run, so one
' instance must not run two probes at once. The reader and writer are rebuilt whenever WrapTls
' replaces the stream.
Imports System.IO
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

Namespace Messaging
    ''' <summary>
    ''' Self-contained SMTP diagnostic that speaks raw SMTP (TCP + optional SSL/STARTTLS + AUTH)
    ''' using the mail settings (host/port/ssl/user/password) and records EVERY step and the full
    ''' protocol transcript, including the server's own reply text.
    '''
    ''' Sequence:
    '''   TCP connect -> (port 465 implicit TLS | STARTTLS upgrade) -> AUTH LOGIN/PLAIN (if username non-empty) -> MAIL FROM / RCPT TO / DATA
    ''' </summary>
    Public Class SmtpDiagnosticProbe

        ''' <summary>
        ''' Code holds the code from the last line that could be parsed; Lines keeps every raw line,
        ''' including continuation lines.
        ''' </summary>
        Private Class Reply
            Public Code As Integer
            Public Lines As New List(Of String)
            Public ReadOnly Property FirstLine As String
                Get
                    If Lines.Count > 0 Then Return Lines(0)
                    Return ""
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Used both as the connect wait and as the stream read and write timeout. The message
        ''' rounds down to whole seconds: 15000 shows "15s", 1500 would show "1s".
        ''' </summary>
        Public Property TimeoutMs As Integer = 15000

        ''' <summary>
        ''' Line, Note and Fail write here, so they only work once Run has created the builder.
        ''' </summary>
        Private _sb As StringBuilder
        ' Filled by the TLS cert-validation callback (runs synchronously inside
        ' SslStream.AuthenticateAsClient) so the cert validation outcome reaches the transcript.
        Private _certNote As String = ""

        Public Function Run(host As String, port As Integer, siteWantsSsl As Boolean,
                            username As String, password As String,
                            fromAddress As String, toAddress As String,
                            subject As String, body As String) As SmtpProbeResult
            Dim res As New SmtpProbeResult
            _sb = New StringBuilder
            Dim currentStep As String = "Connect"
            Dim tcp As TcpClient = Nothing
            Dim rd As StreamReader = Nothing
            Dim wr As StreamWriter = Nothing

            Dim p As Integer = port
            ' A port of zero or less becomes 587 with SSL, otherwise 25. Implicit TLS happens only
            ' when 465 is passed, so port 0 with SSL takes the STARTTLS path on 587.
            If p <= 0 Then p = If(siteWantsSsl, 587, 25)
            Dim implicitSsl As Boolean = (p = 465)

            Note("SMTP diagnostic probe " & Now.ToString("yyyy-MM-dd HH:mm:ss"))
            Note("Target: " & host & ":" & p & "   site setting SSL(With_Id_And_SSL)=" & siteWantsSsl _
                 & If(implicitSsl, "   (port 465 -> implicit SSL)", "") _
                 & "   username " & If(username = "", "EMPTY (no AUTH will be attempted)", "supplied"))

            Try
                ' 1. TCP connect
                tcp = New TcpClient
                ' BeginConnect plus WaitOne puts a time limit on connecting, which the synchronous
                ' Connect does not have; a timeout throws and is caught with currentStep still
                ' "Connect".
                Dim iar = tcp.BeginConnect(host, p, Nothing, Nothing)
                If Not iar.AsyncWaitHandle.WaitOne(TimeoutMs) Then
                    Throw New TimeoutException("No connection after " & (TimeoutMs \ 1000) & "s (host/port/firewall?)")
                End If
                tcp.EndConnect(iar)

                Dim baseStream As Stream = tcp.GetStream()
                ' Without these, ReadLine would wait forever on a silent server; they also apply
                ' underneath any SslStream, since GetStream returns the same NetworkStream.
                tcp.GetStream.ReadTimeout = TimeoutMs
                tcp.GetStream.WriteTimeout = TimeoutMs
                Note("TCP connected")

                If implicitSsl Then
                    ' 465: wrap immediately, THEN greeting.
                    currentStep = "Implicit SSL handshake"
                    baseStream = WrapTls(baseStream, host)
                    res.TlsUsed = True
                End If

                ' UTF8Encoding(False) keeps a byte-order mark out of the first command, the CRLF
                ' NewLine is what SMTP expects, and AutoFlush sends each line before ReadReply
                ' starts waiting.
                rd = New StreamReader(baseStream, Encoding.UTF8)
                wr = New StreamWriter(baseStream, New UTF8Encoding(False)) With {
                    .NewLine = vbCrLf, .AutoFlush = True}

                ' 2. Greeting
                currentStep = "Greeting"
                Dim r As Reply = ReadReply(rd)
                ' Early returns through Fail still run the Finally block, which sends QUIT and
                ' closes the socket.
                If r.Code <> 220 Then Return Fail(res, currentStep, r)

                ' 3. EHLO - also tells us what auth type(s) the server will accept
                currentStep = "EHLO"
                r = SendCmd(wr, rd, "EHLO " & SafeMachineName())
                If r.Code <> 250 Then Return Fail(res, currentStep, r)
                res.AdvertisedAuth = ParseAuthMechanisms(r)

                ' 4. Optional STARTTLS upgrade. Attempted when it was advertised or when the
                '    site setting wants SSL.
                If Not res.TlsUsed Then
                    ' A plain substring test across all EHLO reply lines.
                    Dim hasTls As Boolean = r.Lines.Any(Function(l) l.ToUpperInvariant().Contains("STARTTLS"))
                    If hasTls OrElse siteWantsSsl Then
                        If Not hasTls Then
                            Note("STARTTLS not advertised, attempting anyway (site setting requests SSL)")
                        End If
                        currentStep = "STARTTLS"
                        Dim r2 As Reply = SendCmd(wr, rd, "STARTTLS")
                        If r2.Code <> 220 Then Return Fail(res, currentStep, r2)

                        ' The old reader and writer are simply dropped: disposing them would close
                        ' the shared network stream under the new SslStream.
                        Dim tlsStream As Stream = WrapTls(tcp.GetStream, host)
                        rd = New StreamReader(tlsStream, Encoding.UTF8)
                        wr = New StreamWriter(tlsStream, New UTF8Encoding(False)) With {
                            .NewLine = vbCrLf, .AutoFlush = True}
                        res.TlsUsed = True

                        ' EHLO again after upgrade (now reports the post-TLS AUTH list)...
                        currentStep = "EHLO (after STARTTLS)"
                        ' The server does not keep the first EHLO after the TLS handshake, so it
                        ' must be sent again; its AUTH list replaces the one gathered before TLS.
                        r = SendCmd(wr, rd, "EHLO " & SafeMachineName())
                        If r.Code <> 250 Then Return Fail(res, currentStep, r)
                        res.AdvertisedAuth = ParseAuthMechanisms(r)
                    Else
                        Note("STARTTLS not advertised by server; continuing in plaintext")
                    End If
                End If

                ' 5. AUTH (skipped when username is empty; LOGIN preferred, otherwise PLAIN)
                If username <> "" Then
                    currentStep = "AUTH"
                    ' Substring tests: "PLAIN LOGIN XOAUTH2" sets both flags, and LOGIN wins.
                    Dim adv As String = res.AdvertisedAuth.ToUpperInvariant()
                    Dim advertisesLogin As Boolean = adv.Contains("LOGIN")
                    Dim advertisesPlain As Boolean = adv.Contains("PLAIN")
                    If Not advertisesLogin AndAlso Not advertisesPlain Then
                        If res.AdvertisedAuth.StartsWith("(none") Then
                            Note("Server advertised NO AUTH mechanisms at this stage" _
                                 & If(res.TlsUsed, "", " (many servers only offer AUTH after STARTTLS)") _
                                 & " - attempting AUTH LOGIN anyway")
                        Else
                            Note("Server advertises [" & res.AdvertisedAuth & "] - neither LOGIN nor PLAIN. " _
                                 & "Attempting AUTH LOGIN anyway. NOTE: the production sender " _
                                 & "(System.Net.Mail) cannot use PLAIN at all.")
                        End If
                        ' Forcing LOGIN when neither is offered puts the server's own rejection
                        ' text in the transcript.
                        advertisesLogin = True
                    End If
                    If advertisesLogin Then
                        res.UsedMechanism = "LOGIN"
                        Dim r2 As Reply = SendCmd(wr, rd, "AUTH LOGIN")
                        ' The LOGIN exchange is three rounds: 334 asks for the username, 334 for
                        ' the password, and 235 means success. The suffix on the step name shows
                        ' which round failed.
                        If r2.Code <> 334 Then Return Fail(res, currentStep & " LOGIN", r2)
                        Dim r3 As Reply = SendCmd(wr, rd, ToB64(username))
                        If r3.Code <> 334 Then Return Fail(res, currentStep & " LOGIN (username)", r3)
                        ' The maskAs text goes to the transcript in place of the base64 password,
                        ' which anyone could decode.
                        Dim r4 As Reply = SendCmd(wr, rd, ToB64(password), "******** (password, base64, masked)")
                        If r4.Code <> 235 Then Return Fail(res, currentStep & " LOGIN (password)", r4)
                    Else
                        res.UsedMechanism = "PLAIN"
                        ' The PLAIN payload is an empty authorisation id, NUL, username, NUL,
                        ' password; for username "a" and password "b" the bytes are 00 61 00 62,
                        ' which gives "AGEAYg==".
                        Dim blob As String = ToB64(vbNullChar & username & vbNullChar & password)
                        Dim r2 As Reply = SendCmd(wr, rd, "AUTH PLAIN " & blob, "AUTH PLAIN ******** (masked)")
                        If r2.Code <> 235 Then Return Fail(res, currentStep & " PLAIN", r2)
                    End If
                    Note("Authenticated OK (" & res.UsedMechanism & ")")
                Else
                    Note("No username configured - skipping AUTH")
                End If

                ' 6. MAIL FROM / RCPT / DATA
                Dim envFrom As String = If(fromAddress, "")
                If envFrom = "" Then
                    envFrom = If(username IsNot Nothing AndAlso username.Contains("@"), username, "selbenor@" & SafeMachineName())
                    Note("AddressFrom is empty in settings - using '" & envFrom & "' for MAIL FROM (set 'Address From' in Email Settings!)")
                End If

                currentStep = "MAIL FROM"
                Dim rm = SendCmd(wr, rd, "MAIL FROM:<" & envFrom & ">")
                If rm.Code <> 250 Then Return Fail(res, currentStep, rm)

                currentStep = "RCPT TO"
                Dim rr = SendCmd(wr, rd, "RCPT TO:<" & toAddress & ">")
                ' 251 (user not local, will forward) counts as accepted too.
                If rr.Code <> 250 AndAlso rr.Code <> 251 Then Return Fail(res, currentStep, rr)

                currentStep = "DATA"
                Dim rd2 = SendCmd(wr, rd, "DATA")
                If rd2.Code <> 354 Then Return Fail(res, currentStep, rd2)

                currentStep = "DATA (message body)"
                ' No command is sent here: the server's verdict on the message comes only after
                ' the terminating "." that WriteMessage writes.
                WriteMessage(wr, envFrom, toAddress, subject, body)
                Dim r5 As Reply = ReadReply(rd)
                If r5.Code <> 250 Then Return Fail(res, currentStep, r5)

                currentStep = "QUIT"
                ' The QUIT reply is not checked; success was settled by the 250 above.
                SendCmd(wr, rd, "QUIT")
                res.Success = True
                Note("Message accepted by server - probe SUCCESSFUL")

            Catch ex As Exception
                ' Success stays False; Transcript is filled in by the Finally block.
                res.FailedStep = currentStep
                Note("EXCEPTION at [" & currentStep & "]: " & ex.GetType().Name & " - " & ex.Message)
                If ex.InnerException IsNot Nothing Then
                    Note("  inner: " & ex.InnerException.Message)
                End If
            Finally
                Try
                    ' Best-effort QUIT: skipped after success, since QUIT was already sent, and
                    ' when the connect itself failed. Errors are swallowed so cleanup never hides
                    ' the real outcome. It is not logged.
                    If wr IsNot Nothing AndAlso Not res.Success AndAlso res.FailedStep <> "Connect" Then
                        wr.WriteLine("QUIT")
                    End If
                Catch
                End Try
                Try
                    If tcp IsNot Nothing Then tcp.Close()
                Catch
                End Try
                ' Runs on every path, including the early Fail returns, so Transcript always holds
                ' the full log.
                res.Transcript = _sb.ToString()
            End Try

            Return res
        End Function

#Region "Protocol helpers"

        ''' <summary>
        ''' maskAs changes only the logged text; the real cmd is always sent.
        ''' </summary>
        Private Function SendCmd(writer As StreamWriter, reader As StreamReader,
                                 cmd As String, Optional maskAs As String = Nothing) As Reply
            writer.WriteLine(cmd)
            Line("C: " & If(maskAs, cmd))
            Return ReadReply(reader)
        End Function

        ''' <summary>Reads a (possibly multi-line) SMTP reply until the final line (3-digit code not followed by a hyphen).</summary>
        Private Function ReadReply(reader As StreamReader) As Reply
            Dim r As New Reply
            Do
                ' Nothing means the server closed the connection; the IOException, like a read
                ' timeout, ends up in Run's Catch.
                Dim text As String = reader.ReadLine()
                If text Is Nothing Then Throw New IOException("Connection closed by server")
                Line("S: " & text)
                r.Lines.Add(text)
                Dim code As Integer
                ' "250-PIPELINING" continues the loop and "250 OK" ends it. A line without a
                ' numeric prefix also ends it, leaving Code at the last parsed value or 0, which
                ' fails every check.
                If text.Length >= 3 AndAlso Integer.TryParse(text.Substring(0, 3), code) Then
                    r.Code = code
                    If text.Length < 4 OrElse text(3) <> "-"c Then Exit Do
                Else
                    Exit Do
                End If
            Loop
            Return r
        End Function

        ''' <summary>Minimal RFC 5322 message: headers, blank line, body.</summary>
        Private Sub WriteMessage(writer As StreamWriter, fromAddr As String, toAddr As String,
                                 subject As String, body As String)
            Dim hdrs As New List(Of String) From {
                "From: <" & fromAddr & ">",
                "To: <" & toAddr & ">",
                "Subject: " & subject,
                "Date: " & Now.ToUniversalTime().ToString("r"),
                "MIME-Version: 1.0",
                "Content-Type: text/plain; charset=utf-8",
                "X-Mailer: SelbeNor SMTP Diagnostic Probe",
                ""} ' blank line between headers and body - this is mandatory per RFC 5322.
            ' CRLF is changed to LF before splitting, so each body line is rewritten with CRLF; a
            ' Nothing body becomes one empty line.
            hdrs.AddRange(If(body, "").Replace(vbCrLf, vbLf).Split(CChar(vbLf)))
            For Each msgLine In hdrs
                Dim safeLine = msgLine
                ' RFC 5321 "dot-stuffing" - a line starting with "." must be doubled so it
                ' isn't taken as the end-of-DATA terminator.
                If safeLine.StartsWith(".") Then safeLine = "." & safeLine
                writer.WriteLine(safeLine)
            Next
            writer.WriteLine(".") ' end-of-message marker
            ' Only the count is logged, for example 8 header entries (including the blank line)
            ' plus a 3-line body give 11.
            Line("C: <message headers + body, " & hdrs.Count & " lines>")
            Line("C: .")
        End Sub

        ''' <summary>Negotiates SSL/TLS over an already-connected raw stream and records the
        ''' protocol version used and the certificate validation outcome.</summary>
        Private Function WrapTls(inner As Stream, host As String) As Stream
            ' Cleared so a note left by an earlier handshake is not reported with this one.
            _certNote = ""
            Dim ssl As New SslStream(inner, False,
                Function(s As Object, cert As X509Certificate, chain As X509Chain, errs As SslPolicyErrors) As Boolean
                    _certNote = "cert '" & If(cert IsNot Nothing, cert.Subject, "(none)") & "' validation: " & errs.ToString()
                    If errs <> SslPolicyErrors.None Then Note("TLS certificate rejected: " & _certNote)
                    ' Returning False on any policy error makes AuthenticateAsClient throw, and
                    ' Run's Catch records the current step.
                    Return errs = SslPolicyErrors.None
                End Function)
            ' False turns off the certificate revocation check; the flags allow TLS 1.0 to 1.2.
            ssl.AuthenticateAsClient(host, Nothing, SslProtocols.Tls Or SslProtocols.Tls11 Or SslProtocols.Tls12, False)
            Note("TLS established: " & ssl.SslProtocol.ToString() & If(_certNote <> "", "   [" & _certNote & "]", ""))
            Return ssl
        End Function

        Private Function ParseAuthMechanisms(ehlo As Reply) As String
            For Each l In ehlo.Lines
                Dim u As String = l.ToUpperInvariant()
                ' Matches "AUTH" near the start of the line ("250-AUTH" puts it at index 4)
                ' followed by a space or "=". "250-AUTH=LOGIN PLAIN" and "250-AUTH LOGIN PLAIN"
                ' both return "LOGIN PLAIN", and the first match wins.
                Dim i As Integer = u.IndexOf("AUTH", StringComparison.Ordinal)
                If i >= 0 AndAlso i <= 5 AndAlso (u.Contains("AUTH ") OrElse u.Contains("AUTH=")) Then
                    Dim mech As String = l.Substring(i + 4).TrimStart("="c, " "c)
                    If mech <> "" Then Return mech
                End If
            Next
            ' Run checks this marker with StartsWith("(none") to choose its note.
            Return "(none advertised)"
        End Function

#End Region

#Region "Logging"
        ''' <summary>
        ''' Every entry gets a millisecond timestamp; Note adds "*" so the probe's own remarks stand
        ''' apart from the C: and S: traffic.
        ''' </summary>
        Private Sub Line(s As String)
            _sb.AppendLine(Now.ToString("HH:mm:ss.fff") & "  " & s)
        End Sub

        Private Sub Note(s As String)
            Line("*  " & s)
        End Sub

        ''' <summary>
        ''' Takes a transcript snapshot right away; the Finally block in Run writes the final one.
        ''' </summary>
        Private Function Fail(res As SmtpProbeResult, stepName As String, rep As Reply) As SmtpProbeResult
            res.Success = False
            res.FailedStep = stepName
            Note("FAILED at [" & stepName & "] - server said: " & rep.FirstLine)
            res.Transcript = _sb.ToString()
            Return res
        End Function
#End Region

        ''' <summary>
        ''' Nothing is treated as an empty string, giving "".
        ''' </summary>
        Private Shared Function ToB64(s As String) As String
            Return Convert.ToBase64String(Encoding.UTF8.GetBytes(If(s, "")))
        End Function

        ''' <summary>
        ''' Used as the EHLO name: spaces become hyphens, and a fixed local name is used when the
        ''' machine name is empty or cannot be read.
        ''' </summary>
        Private Shared Function SafeMachineName() As String
            Try
                Dim m = Environment.MachineName
                If (If(m, "")) = "" Then Return "selbenor.local"
                Return m.Replace(" ", "-")
            Catch
                Return "selbenor.local"
            End Try
        End Function
    End Class

End Namespace
