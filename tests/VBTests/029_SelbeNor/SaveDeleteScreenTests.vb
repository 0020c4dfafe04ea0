Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Saves and deletes of back office screens, each through its screen as the ribbon
    ''' opens it.
    ''' </summary>
    <Collection("DAL database")>
    Public Class SaveDeleteScreenTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub AppLog_RetentionDaysSurviveARestart()
            Dim f = Open(Of SelbeNor.frmAppLog)()
            Try
                ' Pump gives the edit's change handling time to store the value before the check.
                Ctl(Of DevExpress.XtraBars.BarEditItem)(f, "barRetentionEdit").EditValue = 30
                Pump()
                ' A new Registry reads the stored value instead of the shared Inst, so this checks
                ' what was persisted.
                Assert.Equal(30, New NMApp.Registry().AppLogRetentionDays)
            Finally
                ' Finally resets both the shared instance and the stored value to 14, so later
                ' tests start from it.
                NMApp.Registry.Inst.AppLogRetentionDays = 14
                NMApp.Registry.Inst.SaveOne("AppLogRetentionDays")
            End Try
        End Sub

        <Fact>
        Public Sub Customers_MemberWithoutTierIsListed()
            Dim id = "T" & SiteData.Tag
            Dim f = Open(Of SelbeNor.frmCustomers)()
            ' The add dialog gets only a member id and a last name, so the customer is saved with
            ' no tier.
            Answering(Sub() Click(f, "BarAdd"),
                      Sub(d)
                          ' The Enter helper from CalendarScreenTests is reused here to fill the
                          ' editors.
                          CalendarScreenTests.Enter(d, "MemberIdTextEdit", id)
                          CalendarScreenTests.Enter(d, "LastNameTextEdit", "Ng")
                          Click(d, "BarSave")
                      End Sub)
            ' A new screen reloads the list from storage. SingleOrDefault gives Nothing if the
            ' customer is missing and throws if it appears twice.
            Dim shown = Rows(Of DAL.OBJ.Customer)(Open(Of SelbeNor.frmCustomers)(), "CustomerBindingSource").SingleOrDefault(Function(r) r.MemberId = id)
            ' The row is deleted before the assert, so it goes even on failure.
            Exec("DELETE FROM Customers WHERE MemberId = @p0", id)
            Assert.NotNull(shown)
        End Sub

        <Fact>
        Public Sub ScheduledEvents_PickedImageIsThereAfterReopening()
            SiteData.Site()
            ' mk saves a notify event and a daily scheduled event on it, and returns the scheduled
            ' event.
            Dim mk = Function(name As String)
                         Dim n = New DAL.OBJ.NotifyEvent With {.NotName = name, .Identifier = name}
                         Assert.True(DAL.OBJ.NotifyEvent.DB.SaveObject(n))
                         Dim s = New DAL.OBJ.ScheduledEvent With {.NotifyEvent_Parent = n, .Cycle = NMApp.service.EventCycle.Daily}
                         Assert.True(DAL.OBJ.ScheduledEvent.DB.SaveObject(s))
                         Return s
                     End Function
            ' Another event is made first, so the target is not the only row in the grid.
            mk("A" & SiteData.Tag)
            Dim se = mk("P" & SiteData.Tag)
            ' handle finds a row by primary key. It is used again on the reopened grid because the
            ' handles of the two grids may differ.
            Dim handle = Function(g As DevExpress.XtraGrid.Views.Grid.GridView) Enumerable.Range(0, g.RowCount).First(Function(i) CInt(CType(g.GetRow(i), DAL.OBJ.ScheduledEvent).PrimaryKey) = CInt(se.PrimaryKey))
            Dim f = Open(Of SelbeNor.frmScheduledEvents)()
            f.GV.FocusedRowHandle = handle(f.GV)
            Pump()
            ' The grid's in-place editor of the Image column: the stand-in's grid makes a plain text editor for it.
            Using ed As New DevExpress.XtraEditors.ImageComboBoxEdit
                ' The editor takes the grid's repository item settings through Assign. Setting
                ' EditValue then acts as picking the image in the cell.
                ed.Properties.Assign(Ctl(Of DevExpress.XtraEditors.Repository.RepositoryItem)(f, "RepositoryItemImageComboBox1"))
                ed.EditValue = "blank.png"
            End Using
            ' The screen is opened again so that the row comes from storage.
            Dim again = Open(Of SelbeNor.frmScheduledEvents)().GV
            Dim back = CType(again.GetRow(handle(again)), DAL.OBJ.ScheduledEvent)
            Assert.Equal("blank.png", back.ImageName)
            ' Both the chosen name and the image bytes must be stored.
            Assert.NotEmpty(back.EventImage)
        End Sub

        <Fact>
        Public Sub Scripting_SecondSaveKeepsOnlyItsLines()
            ' All scripts are cleared, so GetAll returns only what this test saved.
            Exec("DELETE FROM MsgScripts")
            Dim f = Open(Of SelbeNor.frmScripting)()
            ' save types the code into tbCode, clicks barSave and answers the confirmation with
            ' OK.
            Dim save = Sub(code As String)
                           Ctl(Of TextBox)(f, "tbCode").Text = code
                           Answering(Sub() Click(f, "barSave"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "OK"))
                       End Sub
            ' A two-line save comes before a one-line save, so any line kept from the first save
            ' shows up.
            save("Dim a = 1" & vbCrLf & "Dim b = 2")
            save("Dim c = 3")
            ' Each stored MsgScript holds one line of code.
            Dim lines = DAL.OBJ.MsgScript.DB.GetAll().Select(Function(m) m.CodeLine).ToArray()
            Exec("DELETE FROM MsgScripts")
            Assert.Equal({"Dim c = 3"}, lines)
        End Sub

        <Fact>
        Public Sub EmailReports_AddedReportShowsAtOnce()
            ' An existing report means the new one is added to a list that already has rows.
            Saved(DAL.OBJ.ReportInfo.DB, New DAL.OBJ.ReportInfo With {.ReportName = "First " & SiteData.Tag(), .ReportType = NMApp.Reports.ReportTypes.CancelReport,
                                                                      .ReportPeriod = DateInterval.Day, .TimeofDay = New Date(1900, 1, 1, 6, 0, 0)})
            Dim name = "Added " & SiteData.Tag()
            Dim f = Open(Of SelbeNor.frmEmailReports)()
            Answering(Sub() Click(f, "BarAdd"),
                      Sub(d)
                          ' The add dialog binds a single new ReportInfo, which is filled in
                          ' directly.
                          Dim r = Rows(Of DAL.OBJ.ReportInfo)(d, "ReportInfoBindingSource").Single()
                          r.ReportName = name
                          r.ReportType = NMApp.Reports.ReportTypes.CancelReport
                          ' The period goes through its editor so that the binding writes it to
                          ' the row.
                          CalendarScreenTests.Enter(d, "ReportPeriodLookUpEdit", DevReportSettings.ReportPeriods.Daily)
                          Click(d, "BarSave")
                      End Sub)
            ' The rows are read from the first screen, not a reopened one, so its list must
            ' already show the report.
            Dim shown = Rows(Of DAL.OBJ.ReportInfo)(f, "ReportInfoBindingSource").Where(Function(r) r.ReportName = name).ToList()
            ' Every report with the name is deleted, so a duplicate also goes before the Single
            ' assert.
            For Each r In DAL.OBJ.ReportInfo.DB.GetReportInfosandParents(Of WelneRia.OverrideObjects.RILogic)().Where(Function(x) x.ReportName = name)
                DAL.OBJ.ReportInfo.DB.Delete(r)
            Next
            Assert.Single(shown)
        End Sub

        <Fact>
        Public Sub CMCancels_NoToTheDeleteQuestionKeepsTheRow()
            ' keep is the row to be focused. The second row makes sure the grid holds more than
            ' it.
            Dim keep = Saved(DAL.OBJ.CMCancel.DB, New DAL.OBJ.CMCancel With {.SName = "Keep " & SiteData.Tag, .CancelType = DAL.OBJ.CMCancel.CancelTypes.All_Machines})
            Saved(DAL.OBJ.CMCancel.DB, New DAL.OBJ.CMCancel With {.SName = "Other " & SiteData.Tag, .CancelType = DAL.OBJ.CMCancel.CancelTypes.All_Machines})
            Dim f = Open(Of SelbeNor.frmCMCancels)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            ' First throws if keep is not in the grid.
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), DAL.OBJ.CMCancel).PrimaryKey) = CInt(keep.PrimaryKey))
            Pump()
            ' The first window gets No. A following window is signed into if it has a
            ' UsernameTextBox, and is otherwise answered with OK. Answers that no window needs are
            ' left unused.
            Answering(Sub() Click(f, "BarDelete"),
                      Sub(d) CalviLioTests.DialogAnswer.Click(d, "No"),
                      Sub(d) If d.Controls.Find("UsernameTextBox", True).Any Then SignIn(d) Else CalviLioTests.DialogAnswer.Click(d, "OK"))
            ' The row must stay both in the database and in the screen's list.
            Assert.NotNull(DAL.OBJ.CMCancel.DB.GetOneByPk(keep.PrimaryKey))
            Assert.True(HasRow(f, "CMCancelBindingSource", keep))
        End Sub

        <Fact>
        Public Sub CMCancels_JustAddedRowEditedTwiceStaysOneRow()
            ' Another row is saved so the grid is not empty before the add.
            Saved(DAL.OBJ.CMCancel.DB, New DAL.OBJ.CMCancel With {.SName = "Other " & SiteData.Tag, .CancelType = DAL.OBJ.CMCancel.CancelTypes.All_Machines})
            Dim name = "Cancel " & SiteData.Tag
            Dim f = Open(Of SelbeNor.frmCMCancels)()
            Click(f, "BarAdd")
            ' The new row is edited twice: first to the name, then to the name plus " renamed".
            For Each n In {name, name & " renamed"}
                Click(f, "BarEdit")
                ' Single only holds if the previous round's editor is no longer open. Show adds
                ' the editor to the forms closed after the test.
                Dim d = Show(Application.OpenForms.OfType(Of SelbeNor.frmCMCancelEdit).Single)
                CalendarScreenTests.Enter(d, "SNameTextEdit", n)
                Click(d, "BarSave")
            Next
            ' StartsWith catches both names, so a second stored copy would appear in stored.
            Dim stored = CType(DAL.OBJ.CMCancel.DB.GetAll(), IEnumerable).Cast(Of DAL.OBJ.CMCancel).Where(Function(c) c.SName.StartsWith(name)).ToList()
            For Each c In stored
                DAL.OBJ.CMCancel.DB.Delete(c)
            Next
            ' Exactly one row must remain, and it must carry the second name.
            Assert.Equal({name & " renamed"}, stored.Select(Function(c) c.SName).ToArray())
        End Sub

        <Fact>
        Public Sub Escalations_DeletingStepOneRenumbersTheRestFromOne()
            Dim g = Saved(DAL.OBJ.EscalationGroup.DB, New DAL.OBJ.EscalationGroup With {.GroupName = "Steps " & SiteData.Tag})
            ' Steps are saved at levels 1, 2 and 3 and named S1, S2 and S3.
            For i = 1 To 3
                Assert.True(DAL.OBJ.Escalation.DB.SaveObject(New DAL.OBJ.Escalation With {.EscalationGroup_Parent = g, .EscalationLevel = CShort(i), .EscName = "S" & i, .EscalationType = NMApp.EscalationType.Same_Zone}))
            Next
            Dim f = Open(Of SelbeNor.frmEscalationGroupsandChildren)()
            ' focus moves to another row (1 if the target is row 0, otherwise 0) and then to the
            ' target. The focus therefore changes even when the target was already focused.
            Dim focus = Sub(gv As DevExpress.XtraGrid.Views.Grid.GridView, match As Func(Of Object, Boolean))
                            Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) match(gv.GetRow(i)))
                            gv.FocusedRowHandle = If(h = 0, 1, 0)
                            Pump()
                            gv.FocusedRowHandle = h
                            Pump()
                        End Sub
            focus(Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvSchedules"), Function(r) CInt(CType(r, DAL.OBJ.EscalationGroup).PrimaryKey) = CInt(g.PrimaryKey))
            focus(Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvEscalation"), Function(r) CType(r, DAL.OBJ.Escalation).EscName = "S1")
            ' The delete question is answered Yes, and the sign-in that follows uses the
            ' SuperUser.
            Answering(Sub() Click(f, "barDeleteEscalation"),
                      Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"),
                      AddressOf SignIn)
            ' The steps are read before they are deleted, and the assert uses that list.
            Dim steps = DAL.OBJ.Escalation.DB.GetEscalations(g)
            For Each s In steps
                DAL.OBJ.Escalation.DB.Delete(s)
            Next
            ' Deleting S1 should leave S2 at level 1 and S3 at level 2. The steps are filtered by
            ' name and then sorted.
            Assert.Equal({"1 S2", "2 S3"}, steps.Where(Function(s) s.EscName IsNot Nothing AndAlso s.EscName.StartsWith("S")).Select(Function(s) s.EscalationLevel & " " & s.EscName).OrderBy(Function(x) x).ToArray())
        End Sub
    End Class

End Namespace
