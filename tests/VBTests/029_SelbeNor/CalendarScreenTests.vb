Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' SelbeNor > "Calander Events": one-off events added and edited in frmCalendarEdit; the cycle
    ''' of a scheduled event edited in frmEventCycle. (Rows stay: deleting a scheduled event fails here.)
    ''' </summary>
    <Collection("DAL database")>
    Public Class CalendarScreenTests
        Inherits ScreenTestBase

        ''' <summary>Types a value into a bound editor and leaves it, so the binding writes it.</summary>
        Friend Shared Sub Enter(form As Object, editor As String, value As Object)
            ' Loops over every binding of the editor, so an editor bound to more than one property
            ' writes them all. It does this at once, not when focus leaves the editor.
            Dim c = Ctl(Of DevExpress.XtraEditors.BaseEdit)(form, editor)
            c.EditValue = value
            For Each b As Binding In c.DataBindings
                b.WriteValue()
            Next
        End Sub

        ''' <summary>
        ''' The tests find saved events through GetCalendarEvents, the list the screen shows.
        ''' </summary>
        Private Shared Function Calendar() As List(Of ScheduledEvent)
            Return ScheduledEvent.DB.GetCalendarEvents
        End Function

        <Fact>
        Public Sub CalendarEvents_AddAndEditSaveTheOneOffEventWithItsNotification()
            Dim z = SiteData.NewZone()
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Show staff " & SiteData.Tag})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.GroupName = "Shows " & SiteData.Tag})
            Dim name = "Show " & SiteData.Tag
            ' Three days ahead at 20:00:00 with no seconds or fractions, so Assert.Equal can
            ' compare FirstEvent exactly with the saved value.
            Dim due = Now.Date.AddDays(3).AddHours(20)
            Dim f = Open(Of SelbeNor.frmCalendarEvents)()
            Answering(Sub() Click(f, "BarAdd"),
                      Sub(d)
                          Enter(d, "NotNameTextEdit", name)
                          Enter(d, "FirstEventDateEdit", due)
                          ' Zone, escalation group and notify group are entered as the saved
                          ' objects themselves, since these editors are bound to the parent
                          ' objects.
                          Enter(d, "Zone_ParentTextEdit", z)
                          Enter(d, "EscalationGroup_ParentTextEdit", eg)
                          Enter(d, "NotifyGroup_ParentTextEdit", ng)
                          Click(d, "barSave")
                      End Sub)
            Dim added = Calendar().Single(Function(s) s.NotName = name)
            Assert.Equal(due, added.FirstEvent)
            Assert.Equal(CInt(z.PrimaryKey), CInt(added.Zone_Parent.PrimaryKey))
            Assert.True(HasRow(f, "ScheduledEventBindingSource", added))

            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) CType(gv.GetRow(i), ScheduledEvent).NotName = name)
            ' Focus moves to another row first (row 1 when the event is row 0) and then back to h,
            ' so the focused-row change reaches the form even if h was already focused.
            gv.FocusedRowHandle = If(h = 0, 1, 0)
            Pump()
            gv.FocusedRowHandle = h
            Pump()
            Answering(Sub() Click(f, "barEdit"),
                      Sub(d)
                          Enter(d, "NotNameTextEdit", name & " late")
                          Click(d, "barSave")
                      End Sub)
            ' StartsWith finds the event under its old or new name, and Single fails if the edit
            ' added a row instead of changing the existing one.
            Assert.Equal(name & " late", Calendar().Single(Function(s) s.NotName.StartsWith(name)).NotName)
        End Sub

        <Fact>
        Public Sub EventCycle_SavedCycleIsKeptWithTheEvent()
            ' The event is saved before the ScheduledEvent that refers to it.
            Dim ne As New NotifyEvent With {.NotName = "Cyc" & SiteData.Tag, .Identifier = "C" & SiteData.Tag}
            Assert.True(NotifyEvent.DB.SaveObject(ne))
            Dim sev As New ScheduledEvent With {.NotifyEvent_Parent = ne, .Cycle = NMApp.service.EventCycle.Weekly, .FirstEvent = Now.AddDays(1)}
            Assert.True(ScheduledEvent.DB.SaveObject(sev))
            Dim d = Show(New SelbeNor.frmEventCycle(Nothing, sev))
            ' The cycle is captured before the edits. After the save it must be the same object
            ' that is now set as sev's ScheduleCycle_Parent.
            Dim cyc = d.GetCycle
            ' Decimal literals are used because they match the spin editors' value type.
            Enter(d, "NumberOfDaysSpinEdit", 2D)
            Enter(d, "NumberOfHoursSpinEdit", 5D)
            Enter(d, "NumberOfEventsSpinEdit", 3D)
            Click(d, "barSave")
            Assert.Equal(DialogResult.OK, d.DialogResult)
            Assert.Same(cyc, sev.ScheduleCycle_Parent)

            ' The scheduled-event editor then saves the event with its cycle.
            ScheduledEvent.DB.SaveParentsandEvent(sev)
            ' The cycle is reloaded by its key to show that days 2, hours 5 and events 3 reached
            ' the database.
            Dim back = ScheduleCycle.DB.GetOneByPk(sev.ScheduleCycle_Parent.PrimaryKey)
            Assert.Equal(2, back.NumberOfDays)
            Assert.Equal(5, back.NumberOfHours)
            Assert.Equal(3, back.NumberOfEvents)
            ' Getall is cast to ScheduledEvent so the saved event can be found by its key.
            Dim kept = CType(ScheduledEvent.DB.Getall(), IEnumerable).Cast(Of ScheduledEvent).Single(Function(x) CInt(x.PrimaryKey) = CInt(sev.PrimaryKey))
            ' The saved event row must refer to the saved cycle's key.
            Assert.Equal(CInt(back.PrimaryKey), CInt(kept.ScheduleCycle_Parent.PrimaryKey))
        End Sub

    End Class

End Namespace
