Imports System.IO
Imports TComm
Imports Xunit

''' <summary>
''' POP3Client, the mail source of the service (Pop3MessageCon: connect, list, retrieve, delete,
''' disconnect), against Debian's dovecot-pop3d started on 127.0.0.1 for the test.
''' </summary>
Public Class Pop3Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new class instance per test, so each test gets its own folder, server and
    ''' port.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "pop3test_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _conf As String
    Private ReadOnly _port As Integer = TestSockSettings.FreePort()

    ''' <summary>
    ''' Connection settings for the local server: plain connection with no SSL, matching "ssl = no",
    ''' the test user and password written to passwd, and a 5 s timeout.
    ''' </summary>
    Private Class PopSettings
        Implements IPopConnection
        Public Property UseSSSL As Boolean Implements IPopConnection.UseSSSL
        Public Property HostNameIP As String = "127.0.0.1" Implements IPopConnection.HostNameIP
        Public Property Password As String = "secret" Implements IPopConnection.Password
        Public Property Username As String = "alice" Implements IPopConnection.Username
        Public Property InPort As Integer Implements IPopConnection.InPort
        Public Property Name As String = "pop test" Implements IPopConnection.Name
        Public Property TimeoutMS As Integer = 5000 Implements IPopConnection.TimeoutMS
        Public Property IgnoreInvalidCertificate As Boolean Implements IPopConnection.IgnoreInvalidCertificate
        Public ReadOnly Property IsValid As Boolean = True Implements IPopConnection.IsValid
    End Class

    ''' <summary>
    ''' Starts a program without a shell and fails the test unless it exits with code 0 within 30 s.
    ''' </summary>
    Private Shared Sub Run(file As String, args As String)
        Dim p = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False})
        Assert.True(p.WaitForExit(30000) AndAlso p.ExitCode = 0, file & " " & args & " failed")
    End Sub

    ''' <summary>
    ''' A dovecot with one POP3 listener, user alice (password secret) and two messages waiting.
    ''' </summary>
    Public Sub New()
        ' A Maildir needs its new, cur and tmp folders; files put in new are the waiting messages.
        Dim maildir = Path.Combine(_dir, "home", "alice", "Maildir")
        For Each d In {"new", "cur", "tmp"}
            Directory.CreateDirectory(Path.Combine(maildir, d))
        Next
        ' Each message is headers, a blank line and a body, with CRLF line ends.
        File.WriteAllText(Path.Combine(maildir, "new", "1.msg"), "From: bar@example.com" & vbCrLf & "Subject: Call table 12" & vbCrLf & vbCrLf & "Table 12 needs service" & vbCrLf)
        File.WriteAllText(Path.Combine(maildir, "new", "2.msg"), "From: bar@example.com" & vbCrLf & "Subject: Call table 14" & vbCrLf & vbCrLf & "Table 14 needs service" & vbCrLf)
        ' One passwd-file line, user:{PLAIN}password, read by the passdb with scheme=PLAIN.
        File.WriteAllText(Path.Combine(_dir, "passwd"), "alice:{PLAIN}secret" & vbLf)
        _conf = Path.Combine(_dir, "dovecot.conf")
        File.WriteAllText(_conf, String.Join(vbLf, {
            "base_dir = " & Path.Combine(_dir, "run"),
            "log_path = " & Path.Combine(_dir, "dovecot.log"),
            "protocols = pop3", "listen = 127.0.0.1", "ssl = no", "disable_plaintext_auth = no",
            "auth_mechanisms = plain", "first_valid_uid = 1",
            "passdb {", "  driver = passwd-file", "  args = scheme=PLAIN " & Path.Combine(_dir, "passwd"), "}",
            "userdb {", "  driver = static", "  args = uid=mail gid=mail home=" & Path.Combine(_dir, "home") & "/%u", "}",
            "mail_location = maildir:~/Maildir",
            "service pop3-login {", "  inet_listener pop3 {", "    address = 127.0.0.1", "    port = " & _port, "  }", "}",
            "service anvil {", "  chroot =", "}", ""}))
        ' The mail user set in the userdb must own the maildir to read and delete messages.
        Run("chown", "-R mail:mail " & Path.Combine(_dir, "home"))
        Run("dovecot", "-c " & _conf)
        ' Polls by opening a TCP connection until the listener accepts one, for up to 10 s.
        Assert.True(TestSockSettings.WaitFor(Function()
                                                  Try
                                                      Using c As New Net.Sockets.TcpClient("127.0.0.1", _port)
                                                          Return True
                                                      End Using
                                                  Catch
                                                      Return False
                                                  End Try
                                              End Function, 10000), "dovecot did not start")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops the server with doveadm, then waits for master.pid to vanish before the folder is
        ' deleted.
        Dim stopper = Process.Start(New ProcessStartInfo("doveadm", "-c " & _conf & " stop") With {.UseShellExecute = False})
        stopper.WaitForExit(30000)
        TestSockSettings.WaitFor(Function() Not File.Exists(Path.Combine(_dir, "run", "master.pid")), 10000)
        Directory.Delete(_dir, True)
    End Sub

    <Fact>
    Public Sub ReadMail_IsRetrievedAndDeletedOnTheServer()
        Dim con As New POP3Client(New PopSettings With {.InPort = _port})
        Assert.True(con.Connect())
        Dim msgs = con.List()
        ' Both messages written in the constructor are listed.
        Assert.Equal(2, msgs.Count)
        Dim bodies As New List(Of String)
        For Each p In msgs
            ' Retrieve fills p.Message; Delete only marks the message, and POP3 removes it when
            ' the session ends at Disconnect.
            Assert.NotNull(con.Retrieve(p))
            bodies.Add(p.Message)
            Assert.True(con.Delete(p))
        Next
        con.Disconnect()

        Assert.Contains(bodies, Function(b) b.Contains("Subject: Call table 12") AndAlso b.Contains("Table 12 needs service"))
        Assert.Contains(bodies, Function(b) b.Contains("Table 14 needs service"))
        ' A new session lists nothing, so the deletions were committed.
        Assert.True(con.Connect())
        Assert.Empty(con.List())
        con.Disconnect()
    End Sub

    <Fact>
    Public Sub LineStartingWithAPeriod_IsRetrievedWithOnePeriod()
        ' Written straight into new, so the server lists it beside the constructor's two messages.
        File.WriteAllText(Path.Combine(_dir, "home", "alice", "Maildir", "new", "3.msg"), "Subject: Call table 16" & vbCrLf & vbCrLf & ".5 l water to table 16" & vbCrLf)
        Dim con As New POP3Client(New PopSettings With {.InPort = _port})
        Assert.True(con.Connect())
        ' Every listed message is retrieved, including the two from the constructor.
        Dim bodies = con.List().Select(Function(p) con.Retrieve(p).Message).ToList()
        con.Disconnect()
        ' POP3 sends a line starting with "." with an extra "."; the client must strip it, so the
        ' body ends with a single ".5".
        Assert.Contains(bodies, Function(b) b.EndsWith(vbCrLf & vbCrLf & ".5 l water to table 16" & vbCrLf))
    End Sub

    <Fact>
    Public Sub WrongPassword_DoesNotConnect()
        Dim con As New POP3Client(New PopSettings With {.InPort = _port, .Password = "wrong"})
        ' A refused login returns False and leaves the client unconnected.
        Assert.False(con.Connect())
        Assert.False(con.IsConnected())
    End Sub
End Class
