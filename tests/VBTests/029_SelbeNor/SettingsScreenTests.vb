Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The back office's settings screens: what is edited on screen is saved where the programs read it.
    ''' </summary>
    <Collection("DAL database")>
    Public Class SettingsScreenTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub EmailSettings_SaveStoresTheSmtpSettingsAndClosesWithOK()
            Dim f = Open(Of SelbeNor.frmEmailSettings)()
            ' Single requires the binding source to list exactly one email setting.
            Dim es = Rows(Of EmailSetting)(f, "EmailSettingBindingSource").Single()
            es.SMTPServer = "127.0.0.1"
            es.SMPTPort = 2525
            es.AddressFrom = "office@venue.example"
            Click(f, "barSave")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            ' When GetEmailReportsettings returns Nothing, If falls back to GetOne.
            Dim back As EmailSetting = If(EmailSetting.DB.GetEmailReportsettings(), EmailSetting.DB.GetOne())
            Assert.Equal("127.0.0.1", back.SMTPServer)
            Assert.Equal(2525, back.SMPTPort)
            Assert.Equal("office@venue.example", back.AddressFrom)
        End Sub

        <Fact>
        Public Sub ArchiveSettings_SaveWritesTheArchivingRegistryValues()
            Dim f = Open(Of SelbeNor.frmArchiveSettings)()
            Dim a = Rows(Of NMApp.Registry.Archiving)(f, "Registry_ArchivingBindingSource").Single()
            a.ArchivePeriodMonths = 14
            Click(f, "barSave")
            ' A fresh Archiving instance filled by ReadAll shows what was stored, not what the
            ' form's object holds.
            Dim back As New NMApp.Registry.Archiving
            back.ReadAll()
            Assert.Equal(14, back.ArchivePeriodMonths)
            ' The form is either disposed or hidden after the save.
            Assert.True(f.IsDisposed OrElse Not f.Visible)
        End Sub

        <Fact>
        Public Sub ClientSettings_SaveStoresTheSingleSettingRow()
            Dim f = Open(Of SelbeNor.frmClientSettings)()
            Dim cs = Rows(Of ClientSetting)(f, "ClientSettingBindingSource").Single()
            ' Toggling makes this a real change whatever value is stored. want keeps the value the
            ' save must write.
            cs.RequireLogOffAuthorisation = Not cs.RequireLogOffAuthorisation
            Dim want = cs.RequireLogOffAuthorisation
            Click(f, "barEdit")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Assert.Equal(want, ClientSetting.DB.GetSetting().RequireLogOffAuthorisation)
        End Sub
        <Fact>
        Public Sub Settings_SaveStoresTheSiteFoldersAndMemberClears()
            ' Site ensures the image and map folders exist before the settings form opens. Its
            ' ImagePath is the value the save must keep.
            Dim site = SiteData.Site()
            Dim f = Open(Of SelbeNor.frmSettings)()
            Dim si = Rows(Of SiteInfo)(f, "SiteInfoBindingSource").Single()
            si.MemberClearsPerDay = 6
            ' The bound controls reread 6 before saving, so the save does not write back the old
            ' value.
            Ctl(Of BindingSource)(f, "SiteInfoBindingSource").ResetBindings(False)
            Click(f, "barSave")
            Assert.True(f.IsDisposed OrElse Not f.Visible)
            Dim back = SiteInfo.DB.GetSiteInfo
            Assert.Equal(6, back.MemberClearsPerDay)
            Assert.Equal(site.ImagePath, back.ImagePath)
        End Sub
        <Theory>
        <InlineData(GetType(SelbeNor.frmSiteDataEdit))>
        <InlineData(GetType(SelbeNor.frmSiteDataEdit2))>
        Public Sub MiscSiteData_SaveStoresTheSingleSiteDataRecord(screen As Type)
            ' Each screen type is created through its parameterless constructor.
            Dim f = Show(CType(Activator.CreateInstance(screen), Form))
            Dim sd = Rows(Of DAL.OBJ.SiteData)(f, "SiteDataBindingSource").Single()
            ' Adding 7 guarantees a value that differs from the stored one, e.g. 30 becomes 37.
            Dim want = sd.MaxMatchSeconds + 7
            sd.MaxMatchSeconds = want
            Ctl(Of BindingSource)(f, "SiteDataBindingSource").ResetBindings(False)
            Click(f, "BarSave")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Assert.Equal(want, DAL.OBJ.SiteData.DB.GetOne().MaxMatchSeconds)
        End Sub
    End Class

End Namespace
