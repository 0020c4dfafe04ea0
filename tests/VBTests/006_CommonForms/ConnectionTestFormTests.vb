Imports System.IO
Imports System.Reflection
Imports CommonForms
Imports DevExpress.XtraBars
Imports NMLogic.Emails.Pop3
Imports Xunit

Namespace CommonFormsTests

    ''' <summary>
    ''' The back office's POP3 connection test (frmConnectionTest): a POP3 connection saved in the
    ''' database is offered, opened against Debian's dovecot-pop3d on 127.0.0.1, and its waiting
    ''' messages are listed.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ConnectionTestFormTests
        Implements IDisposable

        Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "pop3form_" & Guid.NewGuid().ToString("N"))
        Private ReadOnly _conf As String
        Private ReadOnly _port As Integer

        Private Shared Sub Run(file As String, args As String)
            Dim p = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False})
            Assert.True(p.WaitForExit(30000) AndAlso p.ExitCode = 0, file & " " & args & " failed")
        End Sub

        ''' <summary>A dovecot with user alice (password secret) and two messages waiting.</summary>
        Public Sub New()
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            _port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
            l.Stop()
            Dim maildir = Path.Combine(_dir, "home", "alice", "Maildir")
            For Each d In {"new", "cur", "tmp"}
                Directory.CreateDirectory(Path.Combine(maildir, d))
            Next
            File.WriteAllText(Path.Combine(maildir, "new", "1.msg"), "From: bar@example.com" & vbCrLf & "Subject: Call table 12" & vbCrLf & vbCrLf & "Table 12" & vbCrLf)
            File.WriteAllText(Path.Combine(maildir, "new", "2.msg"), "From: bar@example.com" & vbCrLf & "Subject: Call table 14" & vbCrLf & vbCrLf & "Table 14" & vbCrLf)
            File.WriteAllText(Path.Combine(_dir, "passwd"), "alice:{PLAIN}secret" & vbLf)
            _conf = Path.Combine(_dir, "dovecot.conf")
            File.WriteAllText(_conf, String.Join(vbLf, {
                "base_dir = " & Path.Combine(_dir, "run"), "log_path = " & Path.Combine(_dir, "dovecot.log"),
                "protocols = pop3", "listen = 127.0.0.1", "ssl = no", "disable_plaintext_auth = no",
                "auth_mechanisms = plain", "first_valid_uid = 1",
                "passdb {", "  driver = passwd-file", "  args = scheme=PLAIN " & Path.Combine(_dir, "passwd"), "}",
                "userdb {", "  driver = static", "  args = uid=mail gid=mail home=" & Path.Combine(_dir, "home") & "/%u", "}",
                "mail_location = maildir:~/Maildir",
                "service pop3-login {", "  inet_listener pop3 {", "    address = 127.0.0.1", "    port = " & _port, "  }", "}",
                "service anvil {", "  chroot =", "}", ""}))
            Run("chown", "-R mail:mail " & Path.Combine(_dir, "home"))
            Run("dovecot", "-c " & _conf)
            Dim until = Now.AddSeconds(10)
            Do
                Try
                    Using c As New Net.Sockets.TcpClient("127.0.0.1", _port)
                    End Using
                    Exit Do
                Catch ex As Net.Sockets.SocketException
                    If Now > until Then Throw
                    Threading.Thread.Sleep(100)
                End Try
            Loop
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Process.Start(New ProcessStartInfo("doveadm", "-c " & _conf & " stop") With {.UseShellExecute = False}).WaitForExit(30000)
            Dim until = Now.AddSeconds(10)
            While File.Exists(Path.Combine(_dir, "run", "master.pid")) AndAlso Now < until
                Threading.Thread.Sleep(100)
            End While
            Directory.Delete(_dir, True)
        End Sub

        Private Shared Function Bar(f As frmConnectionTest, name As String) As BarItem
            Return CType(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), BarItem)
        End Function

        <Fact>
        Public Sub FrmConnectionTest_OpensTheSavedPop3ConnectionAndListsItsMessages()
            For Each old In DbHandler.Inst.GetPop3Connections()
                DAL.OBJ.NMConnection.DB.Delete(old.NMConnection)
            Next
            Dim sett As New Settings With {.Name = "Bar mail", .HostNameIP = "127.0.0.1", .InPort = _port, .Username = "alice", .Password = "secret", .TimeoutMS = 5000}
            sett.Save()

            Using f As New frmConnectionTest
                f.Show()
                Dim chosen = Pop3ConHandler.Inst.SettingsList.Single()
                Assert.Equal(CInt(sett.NMConnection.PrimaryKey), CInt(chosen.NMConnection.PrimaryKey))
                Assert.True(Bar(f, "barOpenCon").Enabled)

                Bar(f, "barOpenCon").PerformClick()
                Assert.True(Pop3ConHandler.Inst.Isconected(chosen))
                Assert.False(Bar(f, "barExit").Enabled)

                Bar(f, "barGetList").PerformClick()
                Dim bs = CType(f.GetType().GetProperty("POP3MessageBindingSource", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), BindingSource)
                Assert.Equal(2, bs.Count)

                Bar(f, "BarCloseCon").PerformClick()
                Assert.False(Pop3ConHandler.Inst.Isconected(chosen))
                Assert.True(Bar(f, "barExit").Enabled)
            End Using
        End Sub

    End Class

End Namespace
