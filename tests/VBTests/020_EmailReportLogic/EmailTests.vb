Imports Xunit

Namespace EmailReportLogicTests

    ''' <summary>
    ''' The e-mail settings screen's jobs: the test e-mail and the SMTP probe, against an SMTP peer
    ''' on 127.0.0.1.
    ''' </summary>
    <Collection("DAL database")>
    Public Class EmailTests

        Public Sub New(db As DALTests.DalDbFixture)
            ' Refreshes EmailSetting's connection settings once per test, on the database the
            ' fixture prepares.
            DAL.OBJ.EmailSetting.DB.RefreshConnectionSettings()
        End Sub

        <Fact>
        Public Sub SendTestUsing_SendsWithTheEditedSettings()
            ' The peer listens on a local port for the sender to use and is disposed when the test
            ' ends.
            Using peer As New SmtpPeer
                Dim settings As New DAL.OBJ.EmailSetting With {.SMTPServer = "127.0.0.1", .SMPTPort = peer.Port, .SMTPUserName = "",
                    .SmptType = GPI.Email.SMPTType.DefaultSMPT, .AddressFrom = "venue@example.com"}
                Dim serr As String = ""
                ' The settings object is used as edited, not read from the database; "Club" ends
                ' up in the subject "Test email from Club", and the footer text in the message
                ' data.
                Assert.True(New EmailReportLogic.Messaging.NMEmailBuilder().SendTestUsing(settings, "Club", "manager@example.com", serr, "footer"), serr)
                Dim data = peer.NextMessage(10)
                Assert.Contains("Subject: Test email from Club", data)
                Assert.Contains("footer", data)
            End Using
        End Sub

        <Fact>
        Public Sub SmtpDiagnosticProbe_SendsAndKeepsTheTranscript()
            Using peer As New SmtpPeer
                ' Runs one SMTP exchange against the peer; 250 in the transcript is the SMTP
                ' success reply, and TlsUsed stays False here.
                Dim res = New EmailReportLogic.Messaging.SmtpDiagnosticProbe().Run("127.0.0.1", peer.Port, False, "", "", "venue@example.com", "manager@example.com", "Probe", "Hello")
                Assert.True(res.Success, res.Transcript)
                Assert.False(res.TlsUsed)
                Assert.Contains("250", res.Transcript)
                Assert.Contains("Subject: Probe", peer.NextMessage(10))
            End Using
        End Sub

    End Class

End Namespace
