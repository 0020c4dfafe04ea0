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

        ''' <summary>A dovecot with user alice (password secret) and two messages waiting.</summary>
        Private ReadOnly _mail As New ServiceFuncsTests.MailboxPeer(
            "From: bar@example.com" & vbCrLf & "Subject: Call table 12" & vbCrLf & vbCrLf & "Table 12" & vbCrLf,
            "From: bar@example.com" & vbCrLf & "Subject: Call table 14" & vbCrLf & vbCrLf & "Table 14" & vbCrLf)

        ''' <summary>
        ''' xUnit makes a new instance for each test and disposes it afterwards. Disposing stops the
        ''' mailbox peer and deletes every POP3 connection row, so the next test starts with none
        ''' left over.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _mail.Dispose()
            For Each c In DbHandler.Inst.GetPop3Connections() : DAL.OBJ.NMConnection.DB.Delete(c.NMConnection) : Next
        End Sub

        ''' <summary>
        ''' Reads a non-public instance property of the form by name through reflection and casts it
        ''' to BarItem. If the name is wrong, GetProperty returns Nothing and the GetValue call
        ''' throws.
        ''' </summary>
        Private Shared Function Bar(f As frmConnectionTest, name As String) As BarItem
            Return CType(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), BarItem)
        End Function

        <Fact>
        Public Sub FrmConnectionTest_OpensTheSavedPop3ConnectionAndListsItsMessages()
            ' Old POP3 connections are removed first because SettingsList.Single() below throws
            ' unless exactly one connection, the one saved here, is offered.
            For Each old In DbHandler.Inst.GetPop3Connections()
                DAL.OBJ.NMConnection.DB.Delete(old.NMConnection)
            Next
            ' InPort comes from the peer, so the form connects to the local dovecot on the port
            ' the peer listens on.
            Dim sett As New Settings With {.Name = "Bar mail", .HostNameIP = "127.0.0.1", .InPort = _mail.Port, .Username = "alice", .Password = "secret", .TimeoutMS = 5000}
            sett.Save()

            Using f As New frmConnectionTest
                f.Show()
                Dim chosen = Pop3ConHandler.Inst.SettingsList.Single()
                Assert.Equal(CInt(sett.NMConnection.PrimaryKey), CInt(chosen.NMConnection.PrimaryKey))
                Assert.True(Bar(f, "barOpenCon").Enabled)

                ' PerformClick raises the item's click as a user would. While a connection is
                ' open, the test expects Exit to be disabled.
                Bar(f, "barOpenCon").PerformClick()
                Assert.True(Pop3ConHandler.Inst.Isconected(chosen))
                Assert.False(Bar(f, "barExit").Enabled)

                Bar(f, "barGetList").PerformClick()
                ' The binding source is reached the same reflective way. Its Count is the number
                ' of messages listed: the peer's two.
                Dim bs = CType(f.GetType().GetProperty("POP3MessageBindingSource", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), BindingSource)
                Assert.Equal(2, bs.Count)

                ' Closing the connection must enable Exit again.
                Bar(f, "BarCloseCon").PerformClick()
                Assert.False(Pop3ConHandler.Inst.Isconected(chosen))
                Assert.True(Bar(f, "barExit").Enabled)
            End Using
        End Sub

    End Class

End Namespace
