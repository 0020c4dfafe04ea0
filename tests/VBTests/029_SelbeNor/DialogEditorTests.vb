Imports System.Reflection
Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The edit dialogs other screens open (the alert editors of Alerts, repeat-call escalation,
    ''' reuse calendar event, zone sequences, report options): each saves what it edits, and
    ''' refuses what its record's rules refuse.
    ''' </summary>
    <Collection("DAL database")>
    Public Class DialogEditorTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Reads a message dialog's text from its private instance field msgbox_text by reflection.
        ''' The null-conditional operator avoids an exception when a dialog type has no such field.
        ''' </summary>
        Private Shared Function MsgText(d As Form) As String
            Return CStr(d.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d))
        End Function

        ''' <summary>
        ''' Builds the chain an alert needs: an escalation group and a notify group under an Alarm
        ''' notify event, then the alert itself. MaxValue 5 is the starting value that the refusal
        ''' test checks is left unchanged.
        ''' </summary>
        Private Function SavedAlert(type As NMApp.AlertTypes) As Alert
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "E" & SiteData.Tag})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.DisplayName = "N" & SiteData.Tag})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "A" & SiteData.Tag, .EventType = NMApp.service.EventTypes.Alarm, .EscalationGroup_Parent = eg, .NotifyGroup_Parent = ng})
            Return Saved(Of Alert)(Alert.DB, New Alert With {.NotifyEvent_Parent = ne, .AlertType = type, .MaxValue = 5})
        End Function

        ''' <summary>Alerts' Edit on the alert, answering the dialog it opens with edit.</summary>
        Private Function EditInAlerts(a As Alert, edit As Action(Of Form, Alert)) As Type
            ' Opens the alert list, focuses the alert by primary key and clicks Edit. The edit
            ' action receives the dialog and the alert bound to it, and the dialog's type is
            ' returned so callers can check which editor opened.
            Dim f = Open(Of SelbeNor.frmAlertsNew)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), Alert).PrimaryKey) = CInt(a.PrimaryKey))
            Pump()
            Dim shown As Type = Nothing
            Answering(Sub() Click(f, "barEdit"), Sub(d)
                                                      shown = d.GetType
                                                      ' The alert comes from the dialog's binding source,
                                                      ' so the action edits the object the dialog will
                                                      ' save, not the caller's copy a.
                                                      edit(d, CType(Ctl(Of BindingSource)(d, "AlertBindingSource").DataSource, Alert))
                                                  End Sub)
            Return shown
        End Function

        ''' <summary>
        ''' Each alert type has its own editor form. Each case checks which form opens and that
        ''' MaxValue 42 is saved through it.
        ''' </summary>
        <Theory>
        <InlineData(NMApp.AlertTypes.NotInSafeQueue, GetType(SelbeNor.frmQueueLimitEdit))>
        <InlineData(NMApp.AlertTypes.TimeatMachine, GetType(SelbeNor.frmTimeatMachineAlert))>
        <InlineData(NMApp.AlertTypes.SensorAlarm, GetType(SelbeNor.frmSensorAlarm))>
        <InlineData(NMApp.AlertTypes.TierFIrstCallsNotReadCard, GetType(SelbeNor.frmTierFirstCard))>
        Public Sub AlertEditors_SaveTheEditedAlert(type As NMApp.AlertTypes, editor As Type)
            Dim a = SavedAlert(type)
            Dim shown = EditInAlerts(a, Sub(d, ed)
                                            ed.MaxValue = 42
                                            Click(d, "barSave")
                                        End Sub)
            Assert.Equal(editor, shown)
            ' The alert is reloaded by key, so 42 proves a database save rather than an in-memory
            ' change.
            Assert.Equal(42, CType(Alert.DB.GetOneByPk(a.PrimaryKey), Alert).MaxValue)
        End Sub

        <Fact>
        Public Sub AlertEditor_RefusesAnAlertWithoutAName()
            Dim a = SavedAlert(NMApp.AlertTypes.NotInSafeQueue)
            Dim said As New List(Of String)
            ' The name is blanked and MaxValue changed to 42. Save must be refused with a message
            ' box, answered with OK, and Exit then closes the editor without saving.
            EditInAlerts(a, Sub(d, ed)
                                ed.DisplayName = ""
                                ed.MaxValue = 42
                                Answering(Sub() Click(d, "barSave"), Sub(m)
                                                                         said.Add(MsgText(m))
                                                                         CalviLioTests.DialogAnswer.Click(m, "OK")
                                                                     End Sub)
                                Click(d, "BarExit")
                            End Sub)
            ' Exactly one message box must appear, and it must carry this text.
            Assert.Equal({"Please enter a name"}, said)
            ' MaxValue is still 5 in the database, so the refused save wrote nothing.
            Assert.Equal(5, CType(Alert.DB.GetOneByPk(a.PrimaryKey), Alert).MaxValue)
        End Sub

        <Fact>
        Public Sub RepeatCallEscalation_SaveStoresTheEditedStep()
            Dim g = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "R" & SiteData.Tag})
            ' GetRepeatCall supplies the group's repeat-call step, and SetObject hands it to the
            ' dialog. The edit is then made on the copy held by the dialog's binding source.
            Dim esc = Escalation.GetRepeatCall(g)
            Dim f = Show(New SelbeNor.frmRepeatCallEsc)
            f.SetObject(esc)
            Dim ed = CType(Ctl(Of BindingSource)(f, "EscalationBindingSource").DataSource, Escalation)
            ed.DurationMinutes = 7
            Click(f, "barSave")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Dim back = Escalation.DB.GetOneByPk(esc.PrimaryKey)
            ' The step is deleted before the assertions, so no test step is left behind. Its type
            ' must still be Repeat_Call, with the new duration of 7.
            Escalation.DB.Delete(back)
            Assert.Equal(NMApp.EscalationType.Repeat_Call, back.EscalationType)
            Assert.Equal(7, back.DurationMinutes)
        End Sub

        <Fact>
        Public Sub ReuseCalendarEvent_SavesTheNewMessageAndTime()
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "E" & SiteData.Tag})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.DisplayName = "N" & SiteData.Tag})
            ' The event and the schedule are saved with SaveObject, and each result is asserted,
            ' so a failed setup shows up here.
            Dim ne = New NotifyEvent With {.NotName = "C" & SiteData.Tag, .Identifier = "C" & SiteData.Tag, .EscalationGroup_Parent = eg, .NotifyGroup_Parent = ng}
            Assert.True(NotifyEvent.DB.SaveObject(ne))
            ' The event is a one-off calendar event that is already completed and has the message
            ' "old". Reusing it is expected to reopen it.
            Dim se = New ScheduledEvent With {.NotifyEvent_Parent = ne, .Cycle = NMApp.service.EventCycle.Calendar, .OneOffEvent = True, .IsCompleted = True, .CustomMessage = "old"}
            Assert.True(ScheduledEvent.DB.SaveObject(se))
            Dim f = Show(New SelbeNor.frmReuseCalendarEvent(se))
            Dim tmp = CType(Ctl(Of BindingSource)(f, "ScheduledEventBindingSource").DataSource, ScheduledEvent)
            ' Two days ahead at 09:00: taking .Date first drops the current time of day, so the
            ' expected value matches the stored one exactly.
            Dim at = Now.AddDays(2).Date.AddHours(9)
            tmp.CustomMessage = "Quiz night"
            tmp.FirstEvent = at
            ' ResetBindings pushes the fields changed on the data source out to the bound controls
            ' before the save reads them.
            Ctl(Of BindingSource)(f, "ScheduledEventBindingSource").ResetBindings(False)
            Click(f, "barSave")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Dim back = ScheduledEvent.DB.GetCalendarEvents.Single(Function(x) CInt(x.PrimaryKey) = CInt(se.PrimaryKey))
            Assert.Equal("Quiz night", back.CustomMessage)
            Assert.Equal(at, back.FirstEvent)
            ' A reused event is no longer marked completed.
            Assert.False(back.IsCompleted)
        End Sub

        <Fact>
        Public Sub ReuseCalendarEvent_RejectedSaveLeavesTheEventUnchanged()
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "E" & SiteData.Tag})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.DisplayName = "N" & SiteData.Tag})
            Dim ne = New NotifyEvent With {.NotName = "C" & SiteData.Tag, .Identifier = "C" & SiteData.Tag, .EscalationGroup_Parent = eg, .NotifyGroup_Parent = ng}
            Assert.True(NotifyEvent.DB.SaveObject(ne))
            Dim se = New ScheduledEvent With {.NotifyEvent_Parent = ne, .Cycle = NMApp.service.EventCycle.Calendar, .OneOffEvent = True, .IsCompleted = True, .CustomMessage = "old"}
            Assert.True(ScheduledEvent.DB.SaveObject(se))
            Dim f = Show(New SelbeNor.frmReuseCalendarEvent(se))
            Dim tmp = CType(Ctl(Of BindingSource)(f, "ScheduledEventBindingSource").DataSource, ScheduledEvent)
            tmp.CustomMessage = "Quiz night"
            ' A first time one day in the past makes the save fail with a message box, which is
            ' answered with OK.
            tmp.FirstEvent = Now.AddDays(-1)
            Ctl(Of BindingSource)(f, "ScheduledEventBindingSource").ResetBindings(False)
            Answering(Sub() Click(f, "barSave"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "OK"))
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            ' These checks run on the original object given to the form, which must still hold
            ' "old" and still be completed after the refused save.
            Assert.Equal("old", se.CustomMessage)
            Assert.True(se.IsCompleted)
        End Sub

        <Fact>
        Public Sub ZoneSequences_ListTheZonesSequences_AndKeepAnEditedSequenceInThatZone()
            Dim z = Saved(Zone.DB, SiteData.NewZone())
            Dim other = Saved(Zone.DB, New Zone With {.DisplayName = "O" & SiteData.Tag})
            Dim s = Saved(ZoneSequence.DB, New ZoneSequence With {.SequenceName = "Bank A", .StartNumber = 100, .EndNumber = 120, .Zone_Parent = z})
            ' The second sequence is in another zone. Only the first may be listed for z.
            Saved(ZoneSequence.DB, New ZoneSequence With {.SequenceName = "Bank B", .StartNumber = 1, .EndNumber = 9, .Zone_Parent = other})
            Dim f = Show(New SelbeNor.frmSequences(z))
            Assert.Equal({CInt(s.PrimaryKey)}, Rows(Of ZoneSequence)(f, "ZoneSequenceBindingSource").Select(Function(x) CInt(x.PrimaryKey)))
            ' Row 0 is the only row, so the edit targets the sequence in z. The new end number is
            ' expected to be saved without a save click.
            f.GV.FocusedRowHandle = 0
            f.GV.SetRowCellValue(0, f.GV.Columns("EndNumber"), 130)
            Pump()
            ' Single requires z to still hold exactly one sequence, so the edit neither moved it
            ' to another zone nor added one.
            Dim back = ZoneSequence.DB.GetZoneSquences(z).Single()
            Assert.Equal(130, back.EndNumber)
        End Sub

        <Fact>
        Public Sub ReportOptions_OkWritesTheOutcomesSortAndAtMostTwelveColumns()
            ' The report definition written by the options dialog is read back from this object
            ' after OK.
            Dim ri As New WelneRia.OverrideObjects.RILogic
            Dim f = Show(New SelbeNor.frmReportOptions(ri))
            Dim boxes = CalviLioTests.DialogAnswer.AllControls(f).OfType(Of CheckBox).ToList
            ' Unchecking "Missed" leaves Served and Unassigned as the outcome filter values.
            boxes.Single(Function(b) b.Text = "Missed").Checked = False
            Dim combos = CalviLioTests.DialogAnswer.AllControls(f).OfType(Of ComboBox).ToList
            ' Choosing the second entry of the first combo box must produce exactly one sort key.
            combos(0).SelectedIndex = 1
            ' The column list is found by its left edge at 256, which sets it apart from the
            ' dialog's other checked list boxes.
            Dim cols = CalviLioTests.DialogAnswer.AllControls(f).OfType(Of CheckedListBox).First(Function(c) c.Left = 256)
            For i = 0 To cols.Items.Count - 1
                cols.SetItemChecked(i, True)
            Next
            CalviLioTests.DialogAnswer.Click(f, "OK")
            Dim def = ri.GetReportDefinition()
            Assert.Equal({"Served", "Unassigned"}, def.Filters.Single(Function(x) x.FieldKey = "Outcome").Values)
            Assert.Single(def.SortKeys)
            ' Every column is checked, but at most twelve are kept: 15 items would give 12
            ' columns, and 8 items would give 8.
            Assert.Equal(Math.Min(12, cols.Items.Count), def.Columns.Count)
        End Sub

        <Fact>
        Public Sub Splitters_AnEditedEndCharacterIsSaved()
            ' An end-character splitter starts with character code 124. The grid changes it to 13,
            ' and the change must be saved without a save click.
            Dim sp = Saved(Splitter.DB, New Splitter With {.SplitterName = "S" & SiteData.Tag, .SplitterType = NMApp.Splitters.End_Char_Splitter, .SingleEndChar = True, .EndCharAscValue = 124})
            Dim f = Open(Of SelbeNor.frmSplitters)()
            f.GV.FocusedRowHandle = Enumerable.Range(0, f.GV.RowCount).First(Function(i) CInt(CType(f.GV.GetRow(i), Splitter).PrimaryKey) = CInt(sp.PrimaryKey))
            Pump()
            f.GV.SetRowCellValue(f.GV.FocusedRowHandle, f.GV.Columns("EndCharAscValue"), 13)
            Pump()
            Assert.Equal(13, Splitter.DB.GetOneByPk(sp.PrimaryKey).EndCharAscValue)
        End Sub

        <Fact>
        Public Sub WebOutputEditor_TestPostsATestMessageToTheConnectionsUrl()
            ' A TCP listener on port 0 finds a free port number and is stopped again, so that the
            ' HTTP listener can use that number in its prefix.
            Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            probe.Start()
            Dim port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
            probe.Stop()
            Dim url = "http://127.0.0.1:" & port & "/out/"
            Using http As New Net.HttpListener
                http.Prefixes.Add(url)
                http.Start()
                ' The wait for a request starts before the click, so the form's POST is caught.
                Dim got = http.GetContextAsync()
                Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Web" & SiteData.Tag, .Target = NMApp.ConnectionTargets.WebOutput, .URL = url})
                Dim f = Show(New SelbeNor.frmWebOutPutEdit(c))
                Click(f, "barTest")
                ' The loop polls for up to ten seconds, pumping the UI every 100 ms so the form
                ' can carry on with its send while the test waits.
                Dim until = Now.AddSeconds(10)
                While Not got.IsCompleted AndAlso Now < until
                    Pump(100)
                End While
                Assert.True(got.IsCompleted)
                ' The body is read and the response closed before the assertions, which ends the
                ' form's request.
                Dim body = New IO.StreamReader(got.Result.Request.InputStream).ReadToEnd
                got.Result.Response.Close()
                Assert.Equal("POST", got.Result.Request.HttpMethod)
                Assert.Contains("Test Message", body)
            End Using
        End Sub

    End Class

End Namespace
