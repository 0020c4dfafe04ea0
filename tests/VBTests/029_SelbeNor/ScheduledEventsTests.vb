Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' SelbeNor > "Scheduled Events": the list is saved to a named file, which holds the
    ''' notification events the scheduled events keep their settings on.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ScheduledEventsTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub ScheduledEvents_SaveToFileWritesTheirNotificationEvents()
            Dim site = SiteData.Site()
            ' These rows stay: deleting a scheduled event fails here.
            Dim ne = New NotifyEvent With {.NotName = "S" & SiteData.Tag, .Identifier = "S" & SiteData.Tag}
            Assert.True(NotifyEvent.DB.SaveObject(ne))
            Assert.True(ScheduledEvent.DB.SaveObject(New ScheduledEvent With {.NotifyEvent_Parent = ne, .Cycle = NMApp.service.EventCycle.Daily}))
            Dim f = Open(Of SelbeNor.frmScheduledEvents)()
            Dim name = "sched" & SiteData.Tag
            Answering(Sub() Click(f, "BarSaveToFile"),
                      Sub(d)
                          Ctl(Of TextBox)(d, "txtFileName").Text = name
                          Ctl(Of DevExpress.XtraBars.BarItem)(d, "BarSave").PerformClick()
                      End Sub)

            Dim file = IO.Path.Combine(site.MapFileDirectory, name & ".nff")
            Assert.True(IO.File.Exists(file))
            Dim back = New NMLogic.NESerialiser().Deserialise(name).Cast(Of NotifyEvent)
            Assert.Contains(back, Function(x) x.NotName = ne.NotName)
        End Sub

    End Class

End Namespace
