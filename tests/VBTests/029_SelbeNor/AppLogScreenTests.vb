Imports System.IO
Imports NMApp.AppLogging
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The app log viewer: today's entries, narrowed by the search text and the level filter, the CSV
    ''' export of the rows shown, and the purge of the files older than the retention.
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

                ' Export writes the rows shown (here the one found) to the CSV file chosen.
                Dim csv = Path.Combine(folder, "export.csv")
                Answering(Sub() Click(f, "barExportCsv"),
                          Sub(d)
                              CalviLioTests.DialogAnswer.AllControls(d).OfType(Of ComboBox).First(Function(b) b.DropDownStyle = ComboBoxStyle.DropDown).Text = csv
                              CalviLioTests.DialogAnswer.Click(d, "Save")
                          End Sub,
                          Sub(m) CalviLioTests.DialogAnswer.Click(m, "OK"))
                Dim lines = File.ReadAllLines(csv)
                Assert.Equal("Timestamp,Level,Source,Tags,Message,Detail", lines(0))
                Assert.Single(lines.Skip(1))
                Assert.Contains("""Boiler"",""Sensor"",""Boiler pressure low""", lines(1))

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
