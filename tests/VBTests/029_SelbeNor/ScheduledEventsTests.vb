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
            ' site gives the directory that the file must be written to.
            Dim site = SiteData.Site()
            ' These rows stay: deleting a scheduled event fails here.
            Dim ne = New NotifyEvent With {.NotName = "S" & SiteData.Tag, .Identifier = "S" & SiteData.Tag}
            Assert.True(NotifyEvent.DB.SaveObject(ne))
            Assert.True(ScheduledEvent.DB.SaveObject(New ScheduledEvent With {.NotifyEvent_Parent = ne, .Cycle = NMApp.service.EventCycle.Daily}))
            Dim f = Open(Of SelbeNor.frmScheduledEvents)()
            Dim name = "sched" & SiteData.Tag
            ' Save to file opens a dialog, which is given the name and then saved.
            Answering(Sub() Click(f, "BarSaveToFile"),
                      Sub(d)
                          Ctl(Of TextBox)(d, "txtFileName").Text = name
                          Ctl(Of DevExpress.XtraBars.BarItem)(d, "BarSave").PerformClick()
                      End Sub)

            ' The file goes under the site's MapFileDirectory with the .nff extension.
            Dim file = IO.Path.Combine(site.MapFileDirectory, name & ".nff")
            Assert.True(IO.File.Exists(file))
            ' Deserialise takes only the bare name, with no folder or extension.
            Dim back = New NMLogic.NESerialiser().Deserialise(name).Cast(Of NotifyEvent)
            Assert.Contains(back, Function(x) x.NotName = ne.NotName)
        End Sub

        <Fact>
        Public Sub ScheduledEventEditor_RefusesANamelessEvent_ThenSavesTheEditedName()
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "E" & SiteData.Tag})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.GroupName = "N" & SiteData.Tag})
            Dim ne = New NotifyEvent With {.NotName = "S" & SiteData.Tag, .Identifier = "S" & SiteData.Tag, .EscalationGroup_Parent = eg, .NotifyGroup_Parent = ng}
            Assert.True(NotifyEvent.DB.SaveObject(ne))
            ' This one-off daily event is the row that gets edited.
            Dim se = New ScheduledEvent With {.NotifyEvent_Parent = ne, .Cycle = NMApp.service.EventCycle.Daily, .OneOffEvent = True}
            Assert.True(ScheduledEvent.DB.SaveObject(se))
            SiteData.Site()
            Dim f = Open(Of SelbeNor.frmScheduledEvents)()
            ' First throws if the event is not in the grid.
            f.GV.FocusedRowHandle = Enumerable.Range(0, f.GV.RowCount).First(Function(i) CInt(CType(f.GV.GetRow(i), ScheduledEvent).PrimaryKey) = CInt(se.PrimaryKey))
            Pump()
            Dim said As New List(Of String)
            Dim renamed = "R" & SiteData.Tag
            ' In the edit dialog, Save is first tried with a blank name and answered with OK. The
            ' renamed event is then saved.
            Answering(Sub() Click(f, "barEditSch"),
                      Sub(d)
                          Dim bs = Ctl(Of BindingSource)(d, "ScheduledEventBindingSource")
                          ' The binding source's DataSource is the ScheduledEvent itself, so its
                          ' name is changed on the object.
                          Dim ed = CType(bs.DataSource, ScheduledEvent)
                          ed.NotName = ""
                          ' ResetBindings pushes the new value to the editors, so Save does not
                          ' read back the old name from them.
                          bs.ResetBindings(False)
                          ' A nested Answering catches the message box that the refused save
                          ' shows.
                          Answering(Sub() Ctl(Of DevExpress.XtraBars.BarItem)(d, "barSave").PerformClick(),
                                    Sub(m)
                                        ' msgbox_text is a private field read by reflection. A box
                                        ' without that field adds Nothing.
                                        said.Add(CStr(m.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(m)))
                                        CalviLioTests.DialogAnswer.Click(m, "OK")
                                    End Sub)
                          ed.NotName = renamed
                          bs.ResetBindings(False)
                          Ctl(Of DevExpress.XtraBars.BarItem)(d, "barSave").PerformClick()
                      End Sub)
            ' Exactly one message is expected, from the nameless save.
            Assert.Equal({"Please enter a name"}, said)
            ' The new name must reach both the notify event row and the scheduled event list.
            Assert.Equal(renamed, NotifyEvent.DB.GetOneByPk(ne.PrimaryKey).NotName)
            Assert.Contains(ScheduledEvent.DB.GetNonCalendarEvents, Function(x) x.NotName = renamed)
        End Sub

        <Fact>
        Public Sub ScheduledEvents_DeleteAsksFirstForAnEventWithHistory_AndCancelKeepsIt()
            SiteData.Site()
            Dim mk = Function(name As String)
                         Dim n = New NotifyEvent With {.NotName = name, .Identifier = name}
                         Assert.True(NotifyEvent.DB.SaveObject(n))
                         Dim s = New ScheduledEvent With {.NotifyEvent_Parent = n, .Cycle = NMApp.service.EventCycle.Daily, .OneOffEvent = True}
                         Assert.True(ScheduledEvent.DB.SaveObject(s))
                         Return s
                     End Function
            Dim fresh = mk("F" & SiteData.Tag)
            Dim used = mk("H" & SiteData.Tag)
            ' A message on used's notify event gives it history, while fresh has none.
            Saved(MessageData.DB, New MessageData With {.Time_Received = Now, .NotifyEvent_ID = CInt(used.NotifyEvent_Parent.PrimaryKey), .MemberName = "history"})
            Dim f = Open(Of SelbeNor.frmScheduledEvents)()
            Dim focus = Sub(se As ScheduledEvent)
                            f.GV.FocusedRowHandle = Enumerable.Range(0, f.GV.RowCount).First(Function(i) CInt(CType(f.GV.GetRow(i), ScheduledEvent).PrimaryKey) = CInt(se.PrimaryKey))
                            Pump()
                        End Sub
            Dim said As New List(Of String)
            focus(used)
            ' The delete question gets Yes and the history question gets Cancel. Any later window
            ' gets OK.
            Answering(Sub() Click(f, "BarDelete"),
                      Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"),
                      Sub(d)
                          said.Add(CStr(d.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(d)))
                          CalviLioTests.DialogAnswer.Click(d, "Cancel")
                      End Sub,
                      Sub(d) CalviLioTests.DialogAnswer.Click(d, "OK"))
            Assert.Equal({"This Scheduled Event has history items do you wish to delete them"}, said)
            ' Cancel on the history question must leave the event in place.
            Assert.Contains(ScheduledEvent.DB.GetNonCalendarEvents, Function(x) CInt(x.PrimaryKey) = CInt(used.PrimaryKey))

            focus(fresh)
            ' With no history, one Yes is enough to delete the event.
            Answering(Sub() Click(f, "BarDelete"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"))
            Assert.DoesNotContain(ScheduledEvent.DB.GetNonCalendarEvents, Function(x) CInt(x.PrimaryKey) = CInt(fresh.PrimaryKey))
        End Sub

    End Class

End Namespace
