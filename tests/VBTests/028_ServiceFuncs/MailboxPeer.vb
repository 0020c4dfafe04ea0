Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Namespace ServiceFuncsTests

    ''' <summary>
    ''' A mail server for the POP3 tests (service source, connection test form): Debian's dovecot-pop3d on a free 127.0.0.1 port,
    ''' as the 033 POP3 tests start it, with user alice (password secret) and the given mails waiting.
    ''' </summary>
    Friend Class MailboxPeer
        Implements IDisposable

        ''' <summary>
        ''' Each peer gets its own temp folder named from a fresh GUID, holding the config, password
        ''' file, maildir, runtime files and log, so Dispose can remove everything with one
        ''' recursive delete.
        ''' </summary>
        Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "svcpop_" & Guid.NewGuid().ToString("N"))
        Private ReadOnly _conf As String
        Private ReadOnly _maildir As String
        ''' <summary>
        ''' The POP3 port is found by binding a loopback listener to port 0, reading the port the
        ''' system picked and releasing it before the server is told to listen there.
        ''' </summary>
        Public ReadOnly Port As Integer

        ''' <summary>
        ''' Starts a tool and waits up to 30 seconds. A timeout or a nonzero exit code throws, with
        ''' the command line in the message, and OrElse keeps ExitCode from being read on a process
        ''' that has not exited.
        ''' </summary>
        Private Shared Sub Run(file As String, args As String)
            Dim p = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False})
            If Not p.WaitForExit(30000) OrElse p.ExitCode <> 0 Then Throw New InvalidOperationException(file & " " & args & " failed")
        End Sub

        Public Sub New(ParamArray mails As String())
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Port = CType(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
            _maildir = Path.Combine(_dir, "home", "alice", "Maildir")
            ' Maildir needs all three subfolders. Mails go straight into new as unread mail, named
            ' 0.msg, 1.msg and so on in argument order.
            For Each d In {"new", "cur", "tmp"}
                Directory.CreateDirectory(Path.Combine(_maildir, d))
            Next
            For i = 0 To mails.Length - 1
                File.WriteAllText(Path.Combine(_maildir, "new", i & ".msg"), mails(i))
            Next
            ' The password file holds one passwd-file line for the test user, with the password
            ' stored under the PLAIN scheme that the passdb block below names.
            File.WriteAllText(Path.Combine(_dir, "passwd"), "alice:{PLAIN}secret" & vbLf)
            _conf = Path.Combine(_dir, "dovecot.conf")
            File.WriteAllText(_conf, String.Join(vbLf, {
                "base_dir = " & Path.Combine(_dir, "run"), "log_path = " & Path.Combine(_dir, "dovecot.log"),
                "protocols = pop3", "listen = 127.0.0.1", "ssl = no", "disable_plaintext_auth = no",
                "auth_mechanisms = plain", "first_valid_uid = 1",
                "passdb {", "  driver = passwd-file", "  args = scheme=PLAIN " & Path.Combine(_dir, "passwd"), "}",
                "userdb {", "  driver = static", "  args = uid=mail gid=mail home=" & Path.Combine(_dir, "home") & "/%u", "}",
                "mail_location = maildir:~/Maildir",
                "service pop3-login {", "  inet_listener pop3 {", "    address = 127.0.0.1", "    port = " & Port, "  }", "}",
                "service anvil {", "  chroot =", "}", ""}))
            ' The userdb runs mail access as mail:mail, so the home tree is handed to that account
            ' before the server starts.
            Run("chown", "-R mail:mail " & Path.Combine(_dir, "home"))
            Run("dovecot", "-c " & _conf)
            ' The daemon can return before its listener is up. The loop retries a TCP connect
            ' every 100 ms and throws once 10 seconds have passed.
            Dim until = Now.AddSeconds(10)
            Do
                Try
                    Using c As New TcpClient("127.0.0.1", Port)
                    End Using
                    Exit Do
                Catch ex As SocketException
                    If Now > until Then Throw New InvalidOperationException("dovecot did not start")
                    Threading.Thread.Sleep(100)
                End Try
            Loop
        End Sub

        ''' <summary> The mails still on the server. </summary>
        Public ReadOnly Property Waiting As Integer
            Get
                ' Counts files in both new and cur, so a mail the server has moved from new to cur
                ' as read still counts until it is deleted.
                Return Directory.GetFiles(Path.Combine(_maildir, "new")).Length + Directory.GetFiles(Path.Combine(_maildir, "cur")).Length
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stops the daemon with doveadm on the same config, then waits up to 10 seconds for
            ' run/master.pid to disappear, so the folder is not deleted while the daemon still has
            ' files open in it.
            Process.Start(New ProcessStartInfo("doveadm", "-c " & _conf & " stop") With {.UseShellExecute = False}).WaitForExit(30000)
            Dim until = Now.AddSeconds(10)
            While File.Exists(Path.Combine(_dir, "run", "master.pid")) AndAlso Now < until
                Threading.Thread.Sleep(100)
            End While
            Directory.Delete(_dir, True)
        End Sub
    End Class
End Namespace
