' Checks whether a device token is accepted by Firebase Cloud Messaging without delivering
' anything. The calls must come in order on one instance: LoadCredentials finds and reads the
' service-account JSON into fields, Authenticate signs an RS256 JWT with that private key and
' exchanges it for an access token, and ValidateToken posts a validate_only send, then maps any
' failure through FcmErrorAdvice. The private key is decoded by hand from PEM through PKCS#8 and
' PKCS#1 DER into RSAParameters. The setup methods report failure as a message string and return
' "" on success; ValidateToken returns a TokenVerdict instead. DiagnoseConnectivity is independent
' and reports host reachability and proxy use.
Option Strict On

Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Collections.Generic
Imports Newtonsoft.Json.Linq

Namespace MobileDiagnostics

    Public Class FirebaseProbe

        Private Const TokenEndpoint As String = "https://oauth2.googleapis.com/token"
        Private Const Scope As String = "https://www.googleapis.com/auth/firebase.messaging"

        ''' <summary>
        ''' These four fields are filled by LoadCredentials and Authenticate and read by the later
        ''' steps; they stay "" until those calls succeed.
        ''' </summary>
        Private _projectId As String = ""
        Private _clientEmail As String = ""
        Private _privateKeyPem As String = ""
        Private _accessToken As String = ""
        ''' <summary>
        ''' Where the credentials point the sign-in (the service-account file's token_uri, Google's
        ''' own by default); a token_uri on another host is a stand-in that also answers the FCM
        ''' calls (stubs/FcmServer).
        ''' </summary>
        Private _tokenUri As String = TokenEndpoint
        ''' <summary>
        ''' Base for the messages:send URL; LoadCredentials replaces it when token_uri names a host
        ''' other than Google's.
        ''' </summary>
        Private _fcmBase As String = "https://fcm.googleapis.com/"
        Private _credentialPath As String = ""

        Public ReadOnly Property ProjectId As String
            Get
                Return _projectId
            End Get
        End Property

        Public ReadOnly Property ClientEmail As String
            Get
                Return _clientEmail
            End Get
        End Property

        Public ReadOnly Property CredentialPath As String
            Get
                Return _credentialPath
            End Get
        End Property

        ''' <summary>
        ''' Returns "" on success or a readable message on failure. Fields read before a failure
        ''' keep their new values, so a half-valid file can leave the instance partly loaded.
        ''' </summary>
        Public Function LoadCredentials(ByVal serverIpAddress As String, ByVal explicitFolder As String) As String
            Dim path = FindCredentialFile(serverIpAddress, explicitFolder)
            If path = "" Then
                Return "Could not find firebase-service-account-file.json " &
                       "(looked under C:\Program Files (x86)\SelbeNor\SelbeNor App locally" &
                       If(If(serverIpAddress, "") = "", "", " and on \\" & serverIpAddress & "\c$") & ")."
            End If

            Try
                Dim json As String
                ' FileShare.ReadWrite lets the file be opened even while another process holds it
                ' open for writing.
                Using fs As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Using sr As New StreamReader(fs)
                        json = sr.ReadToEnd()
                    End Using
                End Using

                Dim cred = JObject.Parse(json)
                _projectId = ValueOf(cred, "project_id")
                _clientEmail = ValueOf(cred, "client_email")
                _privateKeyPem = ValueOf(cred, "private_key")
                If ValueOf(cred, "token_uri") <> "" Then
                    _tokenUri = ValueOf(cred, "token_uri")
                    Dim u As New Uri(_tokenUri)
                    If u.Host <> New Uri(TokenEndpoint).Host Then _fcmBase = u.GetLeftPart(UriPartial.Authority) & "/"
                End If
                _credentialPath = path

                ' The required fields are checked only after all of them are read, so one message
                ' covers any combination that is missing.
                If _projectId = "" OrElse _clientEmail = "" OrElse _privateKeyPem = "" Then
                    Return "The credentials file at " & path & " is missing project_id, client_email or private_key."
                End If
                Return ""

            Catch ex As Exception
                ' JSON parse errors, IO errors and a malformed token_uri (the Uri constructor
                ' throws) all end here as a message.
                Return "Could not read " & path & ": " & ex.Message
            End Try
        End Function

        ''' <summary>
        ''' An absent key gives "", which the callers treat as missing.
        ''' </summary>
        Private Shared Function ValueOf(ByVal j As JObject, ByVal name As String) As String
            Dim t = j(name)
            If t Is Nothing Then Return ""
            Return t.ToString()
        End Function

        ''' <summary>
        ''' Builds candidate paths in priority order and returns the first that exists, or "". The
        ''' order is the explicit folder (its root, then its API subfolder), the local install's API
        ''' and then API Push folders, and last the same two folders on the server's c$ admin share.
        ''' </summary>
        Private Shared Function FindCredentialFile(ByVal serverIpAddress As String, ByVal explicitFolder As String) As String
            Dim candidates As New List(Of String)()

            If If(explicitFolder, "") <> "" Then
                candidates.Add(Path.Combine(explicitFolder, "firebase-service-account-file.json"))
                candidates.Add(Path.Combine(explicitFolder, "API\firebase-service-account-file.json"))
            End If

            candidates.Add(Path.Combine("C:\Program Files (x86)\SelbeNor\SelbeNor App", "API\firebase-service-account-file.json"))
            candidates.Add(Path.Combine("C:\Program Files (x86)\SelbeNor\SelbeNor App", "API Push\firebase-service-account-file.json"))

            If If(serverIpAddress, "") <> "" Then
                ' The drive prefix is stripped from the install folder and the rest is appended to
                ' the admin share, giving "\\<server>\c$\Program Files (x86)\...".
                Dim remote = "\\" & serverIpAddress & "\c$\" & "C:\Program Files (x86)\SelbeNor\SelbeNor App".Replace("C:\", "")
                candidates.Add(Path.Combine(remote, "API\firebase-service-account-file.json"))
                candidates.Add(Path.Combine(remote, "API Push\firebase-service-account-file.json"))
            End If

            For Each f In candidates
                Try
                    ' A failing existence check on one candidate, such as an unreachable share, is
                    ' skipped so later candidates are still tried.
                    If File.Exists(f) Then Return f
                Catch
                End Try
            Next

            Return ""
        End Function

        ''' <summary>
        ''' Needs LoadCredentials first. On success it stores the token in _accessToken for
        ''' ValidateToken and returns "".
        ''' </summary>
        Public Function Authenticate() As String
            If _privateKeyPem = "" Then Return "No credentials loaded."

            ' Turns TLS 1.2 on before any HTTPS call, since Google's endpoints are HTTPS.
            EnsureTls12()

            Dim jwt As String
            Try
                jwt = BuildSignedJwt()
            Catch ex As Exception
                Return "Could not sign the authentication request: " & ex.Message
            End Try

            Try
                Using http = NewClient(timeoutSeconds:=20)
                    Dim form As New FormUrlEncodedContent(New Dictionary(Of String, String) From {
                        {"grant_type", "urn:ietf:params:oauth:grant-type:jwt-bearer"},
                        {"assertion", jwt}
                    })
                    ' .Result blocks on the async call. A failure arrives wrapped in an
                    ' AggregateException, which is why the catch unwraps it with InnerMost.
                    Dim response = http.PostAsync(_tokenUri, form).Result
                    Dim body = response.Content.ReadAsStringAsync().Result

                    If Not response.IsSuccessStatusCode Then
                        ' The error body is flattened and cut to 300 characters so the message
                        ' stays one readable line.
                        Return "Google refused the credentials (" & CInt(response.StatusCode) & "): " & Truncate(body, 300)
                    End If

                    ' A reply that is not JSON makes Parse throw, and that ends in the catch
                    ' below.
                    _accessToken = ValueOf(JObject.Parse(body), "access_token")
                    If _accessToken = "" Then Return "Google's reply contained no access token."
                    Return ""
                End Using

            Catch ex As Exception
                Return "Could not reach https://oauth2.googleapis.com/token: " & InnerMost(ex).Message
            End Try
        End Function

        ''' <summary>
        ''' The JWT claims use iat as the current Unix time in seconds and exp one hour later: if
        ''' iat is N, exp is N + 3600.
        ''' </summary>
        Private Function BuildSignedJwt() As String
            Dim epochNow = CLng((DateTime.UtcNow - New DateTime(1970, 1, 1)).TotalSeconds)

            Dim headerJson = "{""alg"":""RS256"",""typ"":""JWT""}"
            ' The audience is the fixed Google token URL whatever _tokenUri holds.
            Dim claimsJson = "{""iss"":""" & _clientEmail & """,""scope"":""" & Scope & """," &
                """aud"":""https://oauth2.googleapis.com/token"",""iat"":" & epochNow & ",""exp"":" & (epochNow + 3600) & "}"

            Dim head = B64Url(Encoding.UTF8.GetBytes(headerJson))
            Dim claims = B64Url(Encoding.UTF8.GetBytes(claimsJson))
            Dim signingInput = head & "." & claims

            ' The RS256 signature covers the UTF-8 bytes of "header.claims", both already
            ' base64url-encoded, and is appended as a third base64url segment.
            Dim signature = SignRs256(Encoding.UTF8.GetBytes(signingInput), ParsePkcs8(_privateKeyPem))
            Return signingInput & "." & B64Url(signature)
        End Function

        Private Shared Function SignRs256(ByVal data As Byte(), ByVal key As RSAParameters) As Byte()
            ' ImportParameters needs D as long as Modulus and the CRT values at half that length,
            ' which is why ParsePkcs1 pads every component.
            ' RSA.Create gives the platform's RSA (RSACng is not implemented under Mono).
            Using rsa As RSA = RSA.Create()
                rsa.ImportParameters(key)
                Return rsa.SignData(data, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
            End Using
        End Function

        ''' <summary>
        ''' Base64url without padding: "+" becomes "-", "/" becomes "_" and trailing "=" are
        ''' dropped, so 4 bytes give "AAAAAA" rather than "AAAAAA==".
        ''' </summary>
        Private Shared Function B64Url(ByVal b As Byte()) As String
            Return Convert.ToBase64String(b).Replace("+", "-").Replace("/", "_").TrimEnd("="c)
        End Function

        ''' <summary>
        ''' Walks a PKCS#8 PrivateKeyInfo: the outer SEQUENCE, then skipping the version INTEGER and
        ''' the algorithm SEQUENCE. It then copies the OCTET STRING that holds the PKCS#1
        ''' RSAPrivateKey and parses that. Any bytes after the OCTET STRING are ignored.
        ''' </summary>
        Private Shared Function ParsePkcs8(ByVal pem As String) As RSAParameters
            Dim der = PemToDer(pem)

            Dim pos = 0
            ReadTag(der, pos, &H30)
            SkipField(der, pos, &H2)
            SkipField(der, pos, &H30)

            ' ReadTag leaves pos at the first content byte, so keyStart is the start of the
            ' embedded key.
            Dim keyLen = ReadTag(der, pos, &H4)
            Dim keyStart = pos
            Dim pkcs1 = New Byte(keyLen - 1) {}
            Array.Copy(der, keyStart, pkcs1, 0, keyLen)

            Return ParsePkcs1(pkcs1)
        End Function

        ''' <summary>
        ''' A PKCS#1 RSAPrivateKey is a SEQUENCE holding a version and then eight INTEGERs in this
        ''' fixed order. After the leading zero bytes are stripped, a 2048-bit key gives a 256-byte
        ''' modulus, so full is 256 and half is 128.
        ''' </summary>
        Private Shared Function ParsePkcs1(ByVal der As Byte()) As RSAParameters
            Dim pos = 0
            ReadTag(der, pos, &H30)
            SkipField(der, pos, &H2)

            Dim modulus = ReadInteger(der, pos)
            Dim e = ReadInteger(der, pos)
            Dim d = ReadInteger(der, pos)
            Dim p = ReadInteger(der, pos)
            Dim q = ReadInteger(der, pos)
            Dim dp = ReadInteger(der, pos)
            Dim dq = ReadInteger(der, pos)
            Dim iq = ReadInteger(der, pos)

            Dim full = modulus.Length
            ' (full + 1) \ 2 rounds up, so an odd modulus length such as 129 still gives room for
            ' the factors (65).
            Dim half = (full + 1) \ 2

            Return New RSAParameters With {
                .Modulus = Pad(modulus, full),
                .Exponent = e,
                .D = Pad(d, full),
                .P = Pad(p, half),
                .Q = Pad(q, half),
                .DP = Pad(dp, half),
                .DQ = Pad(dq, half),
                .InverseQ = Pad(iq, half)
            }
        End Function

        Private Shared Function PemToDer(ByVal pem As String) As Byte()
            Dim sb As New StringBuilder()
            ' Accepts CRLF, LF and the literal two-character sequence \n as line breaks, drops
            ' blank lines and the "-----" armour lines, and joins the rest as one base64 string.
            For Each line In pem.Replace(vbCrLf, vbLf).Replace("\n", vbLf).Split(ControlChars.Lf)
                Dim t = line.Trim()
                If t = "" OrElse t.StartsWith("-----") Then Continue For
                sb.Append(t)
            Next
            Return Convert.FromBase64String(sb.ToString())
        End Function

        ''' <summary>
        ''' Checks the tag byte, then returns the content length and leaves pos just after the
        ''' length bytes. It throws FormatException at end of data or on any other tag.
        ''' </summary>
        Private Shared Function ReadTag(ByVal der As Byte(), ByRef pos As Integer, ByVal expectedTag As Byte) As Integer
            If pos >= der.Length Then Throw New FormatException("Unexpected end of key data.")
            If der(pos) <> expectedTag Then
                Throw New FormatException("Unexpected ASN.1 tag 0x" & der(pos).ToString("X2") &
                    " at offset " & pos & " (expected 0x" & expectedTag.ToString("X2") & ").")
            End If
            pos += 1
            Return ReadLength(der, pos)
        End Function

        ''' <summary>
        ''' DER length: a first byte below 0x80 is the length itself. Otherwise its low 7 bits count
        ''' the big-endian length bytes that follow, so 0x82 0x04 0xA8 gives count 2 and length
        ''' 0x04A8 = 1192.
        ''' </summary>
        Private Shared Function ReadLength(ByVal der As Byte(), ByRef pos As Integer) As Integer
            Dim first = CInt(der(pos))
            pos += 1
            If first < &H80 Then Return first

            Dim count = first And &H7F
            Dim length = 0
            For i = 0 To count - 1
                length = (length << 8) Or der(pos)
                pos += 1
            Next
            Return length
        End Function

        ''' <summary>
        ''' Moves pos past a whole field of the expected tag without reading its content.
        ''' </summary>
        Private Shared Sub SkipField(ByVal der As Byte(), ByRef pos As Integer, ByVal expectedTag As Byte)
            Dim len = ReadTag(der, pos, expectedTag)
            pos += len
        End Sub

        ''' <summary>
        ''' pos is moved past the whole INTEGER first, then the sign-padding zero bytes are dropped
        ''' from the copy, keeping at least one byte. For example, 02 03 00 C1 23 returns C1 23.
        ''' </summary>
        Private Shared Function ReadInteger(ByVal der As Byte(), ByRef pos As Integer) As Byte()
            Dim len = ReadTag(der, pos, &H2)
            Dim start = pos
            pos += len

            Do While len > 1 AndAlso der(start) = 0
                start += 1
                len -= 1
            Loop

            Dim result = New Byte(len - 1) {}
            Array.Copy(der, start, result, 0, len)
            Return result
        End Function

        ''' <summary>
        ''' Left-pads a big-endian value with zeros to the exact size ImportParameters wants; a
        ''' value longer than size throws.
        ''' </summary>
        Private Shared Function Pad(ByVal b As Byte(), ByVal size As Integer) As Byte()
            If b.Length = size Then Return b
            If b.Length > size Then Throw New FormatException("Key component is " & b.Length & " bytes, expected " & size & ".")

            Dim result = New Byte(size - 1) {}
            Array.Copy(b, 0, result, size - b.Length, b.Length)
            Return result
        End Function

        ''' <summary>
        ''' Answered is True only when an HTTP reply came back. TransportError is set when no token
        ''' is held or the request threw. Error_ is set only for a non-success reply and can still
        ''' be Nothing when FcmErrorAdvice finds no match.
        ''' </summary>
        Public Class TokenVerdict
            Public Property Ok As Boolean
            Public Property Answered As Boolean
            Public Property HttpStatus As Integer
            Public Property RawBody As String = ""
            Public Property TransportError As String = ""
            Public Property Error_ As FcmErrorAdvice.Verdict
        End Class

        Public Function ValidateToken(ByVal deviceToken As String) As TokenVerdict
            Dim verdict As New TokenVerdict()

            If _accessToken = "" Then
                verdict.TransportError = "Not authenticated to Firebase."
                Return verdict
            End If

            ' validate_only asks FCM to check the message and token without delivering anything to
            ' the handset.
            Dim body = "{""validate_only"":true,""message"":{""token"":""" & JsonEscape(deviceToken) & """," &
                """data"":{""probe"":""selbenor-diagnostics""}}}"

            Dim url = _fcmBase & "v1/projects/" & _projectId & "/messages:send"

            Try
                Using http = NewClient(timeoutSeconds:=20)
                    Dim req As New HttpRequestMessage(HttpMethod.Post, url)
                    req.Headers.TryAddWithoutValidation("Authorization", "Bearer " & _accessToken)
                    req.Content = New StringContent(body, Encoding.UTF8, "application/json")

                    Dim response = http.SendAsync(req).Result

                    verdict.Answered = True
                    verdict.HttpStatus = CInt(response.StatusCode)
                    verdict.RawBody = If(response.Content.ReadAsStringAsync().Result, "").Trim()
                    verdict.Ok = response.IsSuccessStatusCode

                    If Not verdict.Ok Then
                        ' The extracted code is placed before the raw body so Match can hit on
                        ' either the structured code or wording in the message.
                        verdict.Error_ = FcmErrorAdvice.Match(ExtractFcmErrorCode(verdict.RawBody) & " " & verdict.RawBody)
                    End If
                    Return verdict
                End Using

            Catch ex As Exception
                verdict.TransportError = InnerMost(ex).Message
                Return verdict
            End Try
        End Function

        ''' <summary>
        ''' Prefers the first non-empty errorCode in error.details and otherwise falls back to
        ''' error.status. For example,
        ''' {"error":{"status":"NOT_FOUND","details":[{"errorCode":"UNREGISTERED"}]}} gives
        ''' "UNREGISTERED". An empty body, a non-JSON body or one with no error object gives "".
        ''' </summary>
        Public Shared Function ExtractFcmErrorCode(ByVal body As String) As String
            If If(body, "") = "" Then Return ""
            Try
                Dim error_ = JObject.Parse(body)("error")
                If error_ Is Nothing Then Return ""

                Dim details = TryCast(error_("details"), Newtonsoft.Json.Linq.JArray)
                If details IsNot Nothing Then
                    For Each d In details
                        Dim code = d.Item("errorCode")
                        If code IsNot Nothing AndAlso code.ToString() <> "" Then Return code.ToString()
                    Next
                End If

                Dim status = error_("status")
                If status IsNot Nothing Then Return status.ToString()
            Catch
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' Each call gets a fresh client that goes through the system proxy with the current user's
        ''' default credentials. If the proxy lookup throws, the handler keeps its defaults.
        ''' </summary>
        Private Shared Function NewClient(ByVal timeoutSeconds As Integer) As HttpClient
            Dim handler As New HttpClientHandler()
            Try
                Dim proxy = System.Net.WebRequest.GetSystemWebProxy()
                If proxy IsNot Nothing Then
                    proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                    handler.Proxy = proxy
                    handler.UseProxy = True
                End If
            Catch
            End Try

            Return New HttpClient(handler) With {.Timeout = TimeSpan.FromSeconds(timeoutSeconds)}
        End Function

        ''' <summary>
        ''' Returns one indented line per Google host from NetworkDiagnostics, port 443, plus a line
        ''' saying whether a system proxy applies to the token endpoint. Trailing whitespace is
        ''' trimmed so the text sits under a caller's heading.
        ''' </summary>
        Public Shared Function DiagnoseConnectivity() As String
            Dim sb As New StringBuilder()
            For Each host In {"oauth2.googleapis.com", "fcm.googleapis.com"}
                sb.AppendLine("           " & NetworkDiagnostics.Check(host, 443, 6000).Describe())
            Next

            Dim proxyDesc = NetworkDiagnostics.DescribeProxy(TokenEndpoint)
            If proxyDesc <> "" Then
                sb.AppendLine("           System proxy in use: " & proxyDesc)
            Else
                sb.AppendLine("           No system proxy configured - connecting direct.")
            End If

            Return sb.ToString().TrimEnd()
        End Function

        ''' <summary>
        ''' ORs Tls12 into the process-wide setting, so protocols that were already enabled stay
        ''' enabled. Any failure to change the setting is ignored.
        ''' </summary>
        Private Shared Sub EnsureTls12()
            Try
                Dim tls12 = System.Net.SecurityProtocolType.Tls12
                If (System.Net.ServicePointManager.SecurityProtocol And tls12) <> tls12 Then
                    System.Net.ServicePointManager.SecurityProtocol =
                        System.Net.ServicePointManager.SecurityProtocol Or tls12
                End If
            Catch
            End Try
        End Sub

        Private Shared Function JsonEscape(ByVal s As String) As String
            If s Is Nothing Then Return ""
            ' Backslashes are doubled before quotes are escaped; the other order would double the
            ' backslash that was just added in front of each quote.
            Return s.Replace("\", "\\").Replace("""", "\""")
        End Function

        ''' <summary>
        ''' Follows InnerException to the deepest exception, such as the one inside the
        ''' AggregateException that .Result throws, so the message names the real cause.
        ''' </summary>
        Private Shared Function InnerMost(ByVal ex As Exception) As Exception
            Dim e = ex
            Do While e.InnerException IsNot Nothing
                e = e.InnerException
            Loop
            Return e
        End Function

        ''' <summary>
        ''' Replaces CR and LF with spaces, then cuts to max characters plus "..." when longer, so a
        ''' 500-character body becomes 300 characters followed by "...".
        ''' </summary>
        Private Shared Function Truncate(ByVal s As String, ByVal max As Integer) As String
            If s Is Nothing Then Return ""
            s = s.Replace(vbCr, " ").Replace(vbLf, " ")
            If s.Length <= max Then Return s
            Return s.Substring(0, max) & "..."
        End Function

    End Class

End Namespace
