Imports System.Reflection
Imports DAL.OBJ
Imports Xunit

Namespace NMSettingsTests

    ''' <summary>
    ''' The settings program's window: it opens on this machine's registry settings and the site
    ''' record, and refuses to save without a site name.
    ''' </summary>
    <Collection("DAL database")>
    Public Class SettingsProgramTests
        Inherits SelbeNorTests.ScreenTestBase

        <Fact>
        Public Sub Settings_OpensOnTheRegistryAndSite_AndRefusesASaveWithoutASiteName()
            ' Exceptions raised on the UI thread while the form loads arrive through
            ' Application.ThreadException. Collecting them lets the test fail on a load error, and
            ' the handler is removed in Finally.
            Dim errors As New List(Of Exception)
            Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception)
            AddHandler Application.ThreadException, h
            Dim f As NMSettings.frmSettings
            Try
                f = Show(New NMSettings.frmSettings)
            Finally
                RemoveHandler Application.ThreadException, h
            End Try
            Assert.Empty(errors)
            ' The form's binding source holds a Registry instance. Its archive period is compared
            ' with the value in the numeric box.
            Dim reg = CType(Ctl(Of BindingSource)(f, "RegistryBindingSource").DataSource, NMApp.Registry)
            ' A fresh Registry read gives the stored Database value that the text box is expected
            ' to show.
            Assert.Equal(New NMApp.Registry().ReadOne("Database"), Ctl(Of TextBox)(f, "DatabaseTextBox").Text)
            Assert.Equal(reg.ArchiveData.ArchivePeriodMonths, CInt(Ctl(Of NumericUpDown)(f, "ArchivePeriodMonthsNumericUpDown").Value))

            ' The stored site record is captured before the save attempt, to compare with
            ' afterwards.
            Dim site = SelbeNorTests.SiteData.Site()
            Ctl(Of DevExpress.XtraEditors.TextEdit)(f, "SiteNameTextEdit").Text = ""
            Dim said As New List(Of String)
            ' Answering clicks Save and hands each dialog that opens to the lambda. The lambda
            ' reads the non-public msgbox_text field by reflection (?. gives Nothing if the field
            ' is absent) and then clicks OK.
            Answering(Sub() Click(f, "barSave"), Sub(d)
                                                     said.Add(CStr(d.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d)))
                                                     CalviLioTests.DialogAnswer.Click(d, "OK")
                                                 End Sub)
            Assert.Equal({"Please enter as Site Name"}, said)
            ' The stored site name is unchanged, which shows the blank name was not saved.
            Assert.Equal(site.SiteName, SiteInfo.DB.GetSiteInfo.SiteName)
        End Sub

        <Fact>
        Public Sub Settings_SaveStoresTheSiteNameAndTheArchiveSettings()
            ' The registry and archive values are read before the form can change them, so Finally
            ' can write them back.
            Dim keep As New NMApp.Registry
            keep.ReadAll()
            Dim keepArchive As New NMApp.Registry.Archiving
            keepArchive.ReadAll()
            Dim site = SelbeNorTests.SiteData.Site()
            Dim f = Show(New NMSettings.frmSettings)
            Try
                Ctl(Of DevExpress.XtraEditors.TextEdit)(f, "SiteNameTextEdit").Text = "Harbour Club"
                Ctl(Of NumericUpDown)(f, "ArchivePeriodMonthsNumericUpDown").Value = 9
                Answering(Sub() Click(f, "barSave"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "OK"))
                Assert.Equal("Harbour Club", SiteInfo.DB.GetSiteInfo.SiteName)
                Dim back As New NMApp.Registry.Archiving
                back.ReadAll()
                Assert.Equal(9, back.ArchivePeriodMonths)
            Finally
                ' The stand-in's connection settings and the archive settings stay as they were.
                For Each p In {"ServerName", "Database", "User_Id", "PasswordV8", "AllServerNames"}
                    keep.SaveOne(p)
                Next
                keepArchive.SaveAll()
                ' A site name of Nothing is replaced with "Test Site" before the site record is
                ' saved back.
                site.SiteName = If(site.SiteName, "Test Site")
                SiteInfo.DB.SaveObjectOneProperty(site, SiteInfo.Prop.SiteName)
            End Try
        End Sub

    End Class

End Namespace
