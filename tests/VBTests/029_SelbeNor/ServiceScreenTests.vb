Imports System.IO
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' SelbeNor > "Services": with no service manager on this machine each service shows as not
    ''' found, with Start and Stop off, and the log button still opens the service's log for today,
    ''' which the log window shows and deletes.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ServiceScreenTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub Services_ShowTheMessageServiceNotFound_AndOpenItsLogOfToday()
            Dim f = Open(Of SelbeNor.frmService)()
            Dim svc = Ctl(Of AldaZa.ServiceControl)(f, "svcNotifiMe")
            Assert.Equal(NMApp.Settings.SelbeNorServiceName & " not found ", Ctl(Of Label)(svc, "barStatus").Text)
            Assert.False(Ctl(Of DevExpress.XtraBars.BarItem)(svc, "sbStart").Enabled)
            Assert.False(Ctl(Of DevExpress.XtraBars.BarItem)(svc, "sbStop").Enabled)

            Dim dbg = NMApp.Debugging.MessageServiceDebugger.This
            ' The site's log folder (Settings), when none is set on this machine.
            If String.IsNullOrEmpty(dbg.BasePath) Then dbg.BasePath = Path.GetTempPath()
            Dim file = Path.Combine(dbg.BasePath, dbg.BaseFile) & "_" & Format(Now, "yyyy-MM-dd") & ".txt"
            Dim had = IO.File.Exists(file)
            If Not had Then IO.File.WriteAllText(file, "service started" & vbCrLf)
            Dim shown As List(Of String) = Nothing
            Try
                Answering(Sub() Click(svc, "BarOpenTodayLog"),
                          Sub(d)
                              shown = Ctl(Of ListBox)(d, "lblog").Items.Cast(Of String).ToList
                              d.Close()
                          End Sub)
            Finally
                If Not had Then IO.File.Delete(file)
            End Try
            Assert.Equal(If(had, IO.File.ReadAllLines(file).ToList, New List(Of String) From {"service started"}), shown)
        End Sub

        <Fact>
        Public Sub ServiceLog_DeletesTheFileOnlyAfterOK()
            Dim file = Path.Combine(Path.GetTempPath(), "svclog_" & SiteData.Tag & ".txt")
            IO.File.WriteAllLines(file, {"one", "two"})
            Dim f = Show(New SelbeNor.frmServiceLog(file))
            Assert.Equal({"one", "two"}, Ctl(Of ListBox)(f, "lblog").Items.Cast(Of String))
            Answering(Sub() Click(f, "barDelete"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "Cancel"))
            Assert.True(IO.File.Exists(file))
            Answering(Sub() Click(f, "barDelete"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "OK"))
            Assert.False(IO.File.Exists(file))
        End Sub

    End Class

End Namespace
