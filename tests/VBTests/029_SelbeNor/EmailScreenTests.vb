Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The e-mail screens of the back office: the report mail settings, the settings of an e-mail
    ''' connection, and the test e-mails, against an SMTP peer on 127.0.0.1.
    ''' </summary>
    <Collection("DAL database")>
    Public Class EmailScreenTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub EmailSettings_SavesTheReportSettings_WhichAnEmailConnectionStartsFrom()
            Dim f = Open(Of SelbeNor.frmEmailSettings)()
            ' Single fails unless the settings screen binds exactly one EmailSetting row.
            Dim es = Rows(Of EmailSetting)(f, "EmailSettingBindingSource").Single()
            es.SMTPServer = "127.0.0.1"
            es.SMPTPort = 2526
            es.AddressFrom = "reports@venue.example"
            Click(f, "barSave")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            ' GetEmailReportsettings reads the report mail row back from the database, not from
            ' the screen.
            Dim rep = EmailSetting.DB.GetEmailReportsettings()
            Assert.NotNull(rep)
            Assert.Equal(2526, rep.SMPTPort)
            ' Opened again, the screen shows the saved row.
            Dim again = Rows(Of EmailSetting)(Open(Of SelbeNor.frmEmailSettings)(), "EmailSettingBindingSource").Single()
            ' Reopening must show the same row by key, not a new blank one.
            Assert.Equal(CInt(rep.PrimaryKey), CInt(again.PrimaryKey))
            Assert.Equal(2526, again.SMPTPort)

            ' A connection with the Email target, whose settings screen starts from the report
            ' settings.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "mail out", .Target = NMApp.ConnectionTargets.Email})
            Dim d = Show(New SelbeNor.frmEmailConnectionSettings(c))
            Dim cs = Rows(Of EmailSetting)(d, "EmailSettingBindingSource").Single()
            ' The connection's row is prefilled from the report settings, shown by the sender
            ' address saved above.
            Assert.Equal("reports@venue.example", cs.AddressFrom)
            cs.SMPTPort = 587
            Click(d, "BarSave")
            ' GetOneAndConParent finds the connection's own settings row by the connection key.
            Dim back = EmailSetting.DB.GetOneAndConParent(CInt(c.PrimaryKey))
            Assert.NotNull(back)
            Assert.Equal(587, back.SMPTPort)
            ' The connection's row is deleted, so only the report row is left to check.
            EmailSetting.DB.Delete(back)
            ' The report settings stay as they were.
            Assert.Equal(2526, EmailSetting.DB.GetEmailReportsettings().SMPTPort)
        End Sub

        <Fact>
        Public Sub EmailConnectionSettings_WithNoReportSettingsStartBlank_AndSaveTheConnectionsOwnRow()
            ' With no report settings left, the connection screen has nothing to copy from.
            EmailData.RemoveReportSettings()
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "mail out", .Target = NMApp.ConnectionTargets.Email})
            Dim d = Show(New SelbeNor.frmEmailConnectionSettings(c))
            Dim cs = Rows(Of EmailSetting)(d, "EmailSettingBindingSource").Single()
            Assert.True(String.IsNullOrEmpty(cs.SMTPServer))
            cs.SMTPServer = "127.0.0.1"
            cs.SMPTPort = 25
            Click(d, "BarSave")
            Dim back = EmailSetting.DB.GetOneAndConParent(CInt(c.PrimaryKey))
            Assert.NotNull(back)
            ' Deleted before the asserts, so a failing assert leaves no row behind; the values in
            ' back stay readable.
            EmailSetting.DB.Delete(back)
            Assert.Equal(25, back.SMPTPort)
            ' The connection's own row is saved as Messaging, not as ReportMaster.
            Assert.Equal(NMApp.Misc.EmailSettingType.Messaging, back.SettingType)
            ' Saving the connection's row must not create a report settings row.
            Assert.Null(EmailSetting.DB.GetEmailReportsettings())
        End Sub

        <Fact>
        Public Sub EmailSettings_TestSendsThroughTheSettingsOnScreen()
            Using peer As New SmtpPeer
                Dim f = Open(Of SelbeNor.frmEmailSettings)()
                Dim es = Rows(Of EmailSetting)(f, "EmailSettingBindingSource").Single()
                es.SMTPServer = "127.0.0.1"
                es.SMPTPort = peer.Port
                es.SMTPUserName = ""
                es.SmptType = GPI.Email.SMPTType.DefaultSMPT
                es.AddressFrom = "reports@venue.example"
                Dim shown As String = Nothing
                ' The first handler fills in and sends the test e-mail dialog; the second reads
                ' the title of the result box and closes it.
                Answering(Sub() Click(f, "barTest"),
                          Sub(d)
                              d.Controls.Find("txtDestination", True)(0).Text = "manager@venue.example"
                              d.Controls.Find("txtMessage", True)(0).Text = "hello from the test"
                              Click(d, "barSave")
                          End Sub,
                          Sub(d)
                              shown = d.Text
                              CalviLioTests.DialogAnswer.Click(d, "OK")
                          End Sub)
                Assert.Equal("Email Test", shown)
                ' The diagnostic probe and the program's own sender each send one.
                Assert.Contains("hello from the test", peer.NextMessage(10))
                Assert.Contains("hello from the test", peer.NextMessage(10))
            End Using
        End Sub

    End Class

    Friend Module EmailData
        ''' <summary>Deletes the report mail settings rows, so a test's own row is the one read.</summary>
        Sub RemoveReportSettings()
            Dim rep = EmailSetting.DB.GetEmailReportsettings()
            While rep IsNot Nothing
                EmailSetting.DB.Delete(rep)
                rep = EmailSetting.DB.GetEmailReportsettings()
            End While
        End Sub
    End Module

End Namespace
