Imports System.Reflection
Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' SelbeNor > About "Registration": an unregistered site is shown as not valid, and a key that
    ''' was not issued for it is refused.
    ''' </summary>
    <Collection("DAL database")>
    Public Class RegistrationTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub Registration_ShowsTheUnregisteredSiteAndRefusesAMadeUpKey()
            ' The site is set up before the form opens, and the form is expected to report it as
            ' not valid.
            SiteData.Site()
            Dim f = Open(Of SelbeNor.frmRegistration)()
            Dim shown = Ctl(Of BindingSource)(f, "ResultandBuffBindingSource")
            ' The binding source's data source holds the check result; IsOk being False means the
            ' site is not registered.
            Assert.False(CType(shown.DataSource, NMLogic.WelleRex.TecCreate.ResultandBuff).IsOk)

            ' The key has a plausible shape but was not issued for this site.
            Ctl(Of DevExpress.XtraEditors.TextEdit)(f, "tbReregister").Text = "ABCD-1234-EFGH"
            Dim log As New List(Of String)
            Answering(Sub() Click(f, "barReregister"),
                      Sub(d)
                          ' The message text is read from the dialog's private msgbox_text field
                          ' by reflection. If the field is absent, ?. yields Nothing.
                          log.Add(CStr(d.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d)))
                          CalviLioTests.DialogAnswer.Click(d, "OK")
                      End Sub)
            ' Exactly one message must be shown, with exactly this text.
            Assert.Equal({"Invalid registration key"}, log)
            ' A refused key must leave the site still not valid.
            Assert.False(CType(shown.DataSource, NMLogic.WelleRex.TecCreate.ResultandBuff).IsOk)
        End Sub

        ''' <summary>
        ''' SelbeNor > About "Registration Admin": re-registering asks the registration server
        ''' (its stand-in, which refuses every site), shows the refusal, and stores the server's
        ''' reply on the site, which then reads as no site record.
        ''' </summary>
        <Fact>
        Public Sub RegistrationAdmin_ReRegisterShowsTheServersRefusal_AndStoresItsReply()
            Dim site = SiteData.Site()
            ' SiteVals is cleared and saved first, so the later non-null check proves this
            ' re-register wrote a reply.
            site.SiteVals = Nothing
            SiteInfo.DB.SaveObjectOneProperty(site, SiteInfo.Prop.SiteVals)
            ' The settings path is shared by everything in the process, so it is saved here and
            ' restored in Finally.
            Dim keepPath = PelroLia.DirectoryPathInfo.UpgraderSettingsPath
            Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "regadmin_" & SiteData.Tag)
            IO.Directory.CreateDirectory(folder)
            PelroLia.DirectoryPathInfo.UpgraderSettingsPath = folder
            Using server As New RegistrationServer.RegistrationServerStandIn(0)
                Try
                    Call New PelroLia.ClientUploadsettings With {.IPAddress = "127.0.0.1", .RegistrationPort = server.Port}.Serialise()
                    Dim f = Open(Of SelbeNor.frmNewRegistration)()
                    Dim said As New List(Of String)
                    Answering(Sub() Click(f, "BarReRegister"),
                              Sub(d)
                                  said.Add(CStr(d.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d)))
                                  CalviLioTests.DialogAnswer.Click(d, "OK")
                              End Sub)
                    Assert.Single(said)
                    ' The request must start with the command word, then the site name and the
                    ' application name separated by "|".
                    Assert.Contains(server.Requests, Function(r) r.StartsWith("RegistrationStatus " & site.SiteName & "|SelbeNor|"))
                    Dim vals = SiteInfo.DB.GetSiteInfo.SiteVals
                    Assert.NotNull(vals)
                    Dim rs As UpgraderApp.Registration.RegStatus
                    ' The stored value is decrypted with the site name, and its display string is
                    ' compared.
                    Assert.Equal("Registration. No site record", PelroLia.RegService.ServerReply.Encryptedbase.DecryptapplicationBa(vals, site.SiteName).GetDisplayString(rs))
                Finally
                    PelroLia.DirectoryPathInfo.UpgraderSettingsPath = keepPath
                End Try
            End Using
        End Sub

    End Class

End Namespace
