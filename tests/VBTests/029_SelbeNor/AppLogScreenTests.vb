Imports System.IO
Imports NMApp.AppLogging
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The app log viewer: today's entries, narrowed by the search text and the level filter, and
    ''' the purge of the files older than the retention.
    ''' </summary>
    <Collection("DAL database")>
    Public Class AppLogScreenTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub AppLog_ListsTodaysEntriesByFilter_AndPurgeDeletesOnlyOldFiles()
            Dim folder = Path.Combine(Path.GetTempPath(), "applog_" & Guid.NewGuid.ToString("N"))
            Dim before = AppLogger.Inst.Folder
            AppLogger.Inst.Folder = folder
            Try
                AppLogger.Inst.Log(AppLogLevel.Warning, "Boiler", "Boiler pressure low", {"Sensor"})
                AppLogger.Inst.Log(AppLogLevel.Info, "Door", "Door opened", {"Sensor"})
                AppLogger.Inst.Log(AppLogLevel.Info, "Event", "Quiet event", {"Sensor"}, Nothing, True)
                Dim old = AppLogger.Inst.FileNameFor(Date.Today.AddDays(-40))
                File.WriteAllText(old, "")

                Dim f = Open(Of SelbeNor.frmAppLog)()
                Dim shown = Rows(Of AppLogEntry)(f, "AppLogBindingSource")
                Assert.Contains(shown, Function(en) en.Message = "Door opened")
                ' "All" leaves out entries logged for background events.
                Assert.DoesNotContain(shown, Function(en) en.Message = "Quiet event")

                Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "barSearchEdit").EditValue = "boiler"
                Pump()
                Assert.Equal({"Boiler pressure low"}, Rows(Of AppLogEntry)(f, "AppLogBindingSource").Select(Function(en) en.Message).ToArray())
                ' The detail box shows the row focused after the filter.
                Assert.Contains("Boiler pressure low", Ctl(Of TextBox)(f, "txtDetail").Text)

                Answering(Sub() Click(f, "barPurge"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"))
                Assert.False(File.Exists(old))
                Assert.True(File.Exists(AppLogger.Inst.FileNameFor(Date.Today)))
            Finally
                AppLogger.Inst.Folder = before
                Directory.Delete(folder, True)
            End Try
        End Sub
    End Class

End Namespace
