Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates

Namespace MobileDiagnostics

  '''<summary>
  ''' Find out why a call to Firebase is not getting through.
  ''' </summary>
  Public Class NetworkDiagnostics

    '''<summary>What the outcome of a TcpClient and TLS connection to one host was.</summary>
    Public Class HostResult

      Public Property Host As String = ""
      Public Property Port As Integer = 443
      Public Property ResolvedTo As String = ""
      Public Property TcpConnected As Boolean
      Public Property TlsCompleted As Boolean
      Public Property CertIssuer As String = ""
      Public Property CertSubject As String = ""
      Public Property CertTrusted As Boolean
      ''' <summary>
      ''' "OK" is the success value that Ok compares against exactly; Check otherwise sets "DNS",
      ''' "TCP" or "TLS".
      ''' </summary>
      Public Property FailedStage As String = "OK"
      Public Property FailureDetail As String = ""

      Public ReadOnly Property Ok As Boolean
        Get
          Return FailedStage = "OK"
        End Get
      End Property

      Public Function Describe() As String
        Dim s = Host & ":" & Port & " - "
        If Ok Then
          s &= "reachable (resolved " & ResolvedTo & ", TLS OK, certificate issued by " & CertIssuer & ")"
          ' Check never returns Ok with an untrusted certificate; this line only matters for a
          ' HostResult filled in by other means.
          If Not CertTrusted Then s &= "  *** certificate did NOT validate ***"
        Else
          s &= FailedStage & " stage failed: " & FailureDetail
          If ResolvedTo <> "" Then s &= "  (resolved to " & ResolvedTo & ")"
          If CertIssuer <> "" Then s &= "  (certificate issued by " & CertIssuer & ")"
        End If
        Return s
      End Function

    End Class

    '''<summary>Try a TcpClient and then TLS connection to one host.</summary>
    '''<remarks>
    ''' The steps are kept apart because they fail in different ways and point at
    ''' different fixes:
    '''   - TCP refused / reset - a firewall or proxy is actively closing it
    '''   - TCP timeout - something is silently dropping the packets, which is exactly
    '''     what a DROP rule looks like
    '''   - TLS certificate error (not Google's issuer) - HTTPS is being intercepted
    '''     by an appliance whose root cert must be trusted by Windows
    ''' </remarks>
    Public Shared Function Check(host As String, Optional port As Integer = 443,
                                 Optional timeoutMs As Integer = 6000) As HostResult
      Dim r As New HostResult With {.Host = host, .Port = port}

      'DNS of course has to succeed first
      Try
        ' Resolved separately so a name failure is reported as DNS rather than as a TCP error.
        Dim addrs = Dns.GetHostAddresses(host)
        If addrs Is Nothing OrElse addrs.Length = 0 Then
          r.FailedStage = "DNS"
          r.FailureDetail = "the name did not resolve to any address"
          Return r
        End If
        ' At most three addresses are listed, comma-separated.
        r.ResolvedTo = String.Join(", ", addrs.Take(3).Select(Function(a) a.ToString()).ToArray)
      Catch ex As Exception
        r.FailedStage = "DNS"
        r.FailureDetail = Innermost(ex).Message
        Return r
      End Try

      Dim client As TcpClient = Nothing
      Try
        client = New TcpClient()
        Dim connected = client.BeginConnect(host, port, Nothing, Nothing)
        ' TcpClient has no connect timeout of its own, so the wait handle bounds it; a timeout is
        ' read as packets being dropped.
        If Not connected.AsyncWaitHandle.WaitOne(timeoutMs) Then
          r.FailedStage = "TCP"
          r.FailureDetail = "no answer within " & timeoutMs & "ms - the connection is being silently dropped, which is what a firewall configured to DROP looks like"
          client.Close()
          Return r
        End If
        ' EndConnect rethrows the connect error, such as a refusal, for the Catch below to
        ' classify.
        client.EndConnect(connected)
        r.TcpConnected = True
      Catch ex As Exception
        r.FailedStage = "TCP"
        ' Innermost unwraps wrapper exceptions so a refusal is still recognised when the
        ' SocketException is nested.
        Dim refused = TypeOf Innermost(ex) Is SocketException AndAlso DirectCast(Innermost(ex), SocketException).SocketErrorCode = SocketError.ConnectionRefused
        If refused Then
          'A reset is different from a drop - something is listening and refusing
          r.FailureDetail = "the connection was actively refused (TCP reset) - a firewall or proxy is rejecting outbound HTTPS to this host rather than dropping it"
        Else
          r.FailureDetail = Innermost(ex).Message
        End If
        ' client is Nothing if the TcpClient constructor itself threw.
        If client IsNot Nothing Then client.Close()
        Return r
      End Try

      Try
        'Checking the actual certificate the host presents.
        Using ssl As New SslStream(client.GetStream(), False,
                                   Function(sender, cert, chain, errors)
                                     Dim cert2 = TryCast(cert, X509Certificate2)
                                     If cert2 Is Nothing AndAlso cert IsNot Nothing Then cert2 = New X509Certificate2(cert)
                                     If cert2 IsNot Nothing Then
                                       r.CertIssuer = ShortName(cert2.Issuer)
                                       r.CertSubject = ShortName(cert2.Subject)
                                     End If
                                     'The handshake is allowed to finish so a certificate problem can be
                                     'told apart from a connection problem; nothing is sent over this stream.
                                     r.CertTrusted = (errors = SslPolicyErrors.None)
                                     ' Accepting every certificate lets the handshake finish;
                                     ' trust is judged afterwards from CertTrusted.
                                     Return True
                                   End Function)
          ' The host name is the expected certificate name, so a name mismatch also makes
          ' CertTrusted false.
          ssl.AuthenticateAsClient(host)
          r.TlsCompleted = True
        End Using
      Catch ex As Exception
        r.FailedStage = "TLS"
        r.FailureDetail = Innermost(ex).Message
        Return r
      Finally
        Try
          ' Runs on every path out of the TLS step, including failure; any error from closing is
          ' ignored.
          client.Close()
        Catch
        End Try
      End Try

      'If the certificate did not validate, something may be intercepting HTTPS
      If Not r.CertTrusted Then
        ' Overrides a completed handshake, so Describe reports a TLS failure with the issuer
        ' rather than "reachable".
        r.FailedStage = "TLS"
        r.FailureDetail = "the certificate presented did not validate. It was issued by '" & r.CertIssuer &
          "' - if that is not a Google certificate authority then something on the network is intercepting HTTPS, and its root certificate must be trusted by Windows on this machine"
      End If

      Return r
    End Function

    '''<summary>The proxy the system would use for this URL, or "" if none.</summary>
    Public Shared Function DescribeProxy(url As String) As String
      Try
        Dim target As New Uri(url)
        Dim proxy = WebRequest.GetSystemWebProxy()
        If proxy Is Nothing Then Return ""
        If proxy.IsBypassed(target) Then Return ""
        Dim addr = proxy.GetProxy(target)
        ' When no proxy applies, GetProxy returns the target itself, which is treated as no proxy.
        If addr Is Nothing OrElse addr.Host = target.Host Then Return ""
        Return addr.ToString()
      Catch
        ' A malformed URL or a failed proxy lookup both read as "no proxy".
        Return ""
      End Try
    End Function

    '''<summary>What egress has to allow, for the network admin.</summary>
    Public Shared Function EgressRequirements() As String
      Return "Firebase needs outbound HTTPS (TCP 443) to two host names:" & vbCrLf &
             "             oauth2.googleapis.com   - to obtain an access token" & vbCrLf &
             "             fcm.googleapis.com      - to send the notification" & vbCrLf &
             "           These resolve to Google Front End addresses that change constantly, so they " &
             "must be allowed by HOST NAME, not by IP address - an IP allowlist will work " &
             "for a while and then break. If HTTPS is inspected, the inspecting appliance's " &
             "root certificate must be trusted by Windows on the machine making the call."
    End Function

    Private Shared Function ShortName(dn As String) As String
      If dn Is Nothing Then Return ""
      For Each part In dn.Split(","c)
        Dim pt = part.Trim()
        ' Example: "CN=Example CA, O=Example Org" gives "Example CA"; with no CN part the full
        ' name is returned.
        If pt.StartsWith("CN=", StringComparison.OrdinalIgnoreCase) Then Return pt.Substring(3)
      Next
      Return dn
    End Function

    Private Shared Function Innermost(ex As Exception) As Exception
      Dim e = ex
      ' Follows InnerException to the deepest one, e.g. the socket error inside the IOException
      ' raised by a stream.
      While e.InnerException IsNot Nothing
        e = e.InnerException
      End While
      Return e
    End Function

  End Class

End Namespace
