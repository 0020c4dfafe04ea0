Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The A–L list screens of the back office, opened as the ribbon opens them, on the SQL Server
    ''' stand-in: each shows the rows saved in its table, and the grid edits reach the table.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ListScreenTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub Breaks_ListsBreaks_AndAnEditedCellIsSaved()
            ' The break is saved before the screen opens, so the screen loads it along with any
            ' rows other tests have left in the database; the checks below therefore look the row
            ' up by primary key, never by position.
            Dim b = Saved(Break.DB, New Break With {.BreakName = "Lunch", .BreakTimeSeconds = 1800})
            Dim f = Open(Of SelbeNor.frmBreaks)()
            Assert.True(HasRow(f, "BreakBindingSource", b))

            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            ' Grid row handles follow the grid's own order, not the save order, so the handle is
            ' found by scanning rows 0 to RowCount-1 for the row whose PrimaryKey matches the
            ' saved break; First throws if the break is not in the grid at all.
            Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), Break).PrimaryKey) = CInt(b.PrimaryKey))
            ' The row is focused before its cell is set, as it would be when a user clicks into
            ' it.
            gv.FocusedRowHandle = h
            gv.SetRowCellValue(h, gv.Columns("BreakName"), "Tea")
            ' The name is read back from the table by key, not from the grid's object, so the
            ' check passes only if the grid edit reached the database without any explicit save in
            ' the test.
            Assert.Equal("Tea", Break.DB.GetOneByPk(b.PrimaryKey).BreakName)
        End Sub

        <Fact>
        Public Sub MachineSeries_ListsZoneSequences()
            ' A zone sequence needs a zone, and the zone needs a venue, so the parents are saved
            ' top-down before the child that refers to them.
            Dim v = Saved(Venue.DB, New Venue With {.DisplayName = "Club"})
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Gaming", .Venue_Parent = v})
            Dim s = Saved(ZoneSequence.DB, New ZoneSequence With {.SequenceName = "Bank A", .StartNumber = 100, .EndNumber = 120, .Zone_Parent = z})
            ' The machine series screen lists ZoneSequence rows, and the saved sequence must be
            ' among those in its ZoneSequenceBindingSource.
            Dim f = Open(Of SelbeNor.frmAllSequences)()
            Assert.True(HasRow(f, "ZoneSequenceBindingSource", s))
        End Sub

        <Fact>
        Public Sub CloseCallCancels_ListCancelsAndDefinitions()
            Dim c = Saved(CMCancel.DB, New CMCancel With {.SName = "Jackpot", .CancelType = CMCancel.CancelTypes.All_Machines})
            ' The definition names the cancel as its parent, so the cancel is saved first to give
            ' it a key.
            Dim d = Saved(Definition.DB, New Definition With {.DefName = "Paid", .CMCancel_Parent = c})
            ' Each screen is opened separately and checked only for its own row.
            Assert.True(HasRow(Open(Of SelbeNor.frmCMCancels)(), "CMCancelBindingSource", c))
            Assert.True(HasRow(Open(Of SelbeNor.frmDefinitions)(), "DefinitionBindingSource", d))
        End Sub

        <Fact>
        Public Sub FaceRecognitionCameras_ListCamerasWithTheirZone()
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Entry"})
            ' The camera's Zone_Parent is a new BPZone carrying only the zone's key and no name,
            ' so the DisplayName asserted below can only come from the zone loaded by that key.
            Dim c = Saved(FRCamera.DB, New FRCamera With {.Identifier = "cam-1", .SName = "Front door", .Zone_Parent = New BPZone With {.PrimaryKey = z.PrimaryKey}})
            Dim f = Open(Of SelbeNor.frmFRCameras)()
            ' Single both finds the saved camera among the screen's rows and fails if it is listed
            ' more than once or not at all.
            Dim row = Rows(Of FRCamera)(f, "FRCameraBindingSource").Single(Function(r) CInt(r.PrimaryKey) = CInt(c.PrimaryKey))
            Assert.Equal("Entry", row.Zone_Parent.DisplayName)
        End Sub

        <Fact>
        Public Sub CoasterPagers_ListPagers()
            ' A pager needs two parents, a connection with the CoasterNET target and a zone, both
            ' saved before the pager.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Coaster base", .Target = NMApp.ConnectionTargets.CoasterNET})
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Bistro"})
            Dim p = Saved(CoasterPager.DB, New CoasterPager With {.PagerName = "Table 4", .PagerAddress = "4", .NMConnection_Parent = c, .Zone_Parent = z})
            Assert.True(HasRow(Open(Of SelbeNor.frmCoasterPagers)(), "CoasterPagerBindingSource", p))
        End Sub

        <Fact>
        Public Sub ComplianceBehaviourTypesAndAssessmentTypes_ListTheirRows()
            Dim t = Saved(CompBehaviourType.DB, New CompBehaviourType With {.TypeName = "Conduct"})
            Dim a As New CompAssesmentType With {.SName = "Visual"}
            ' The assessment type is saved with SaveObject directly, and its True result is
            ' asserted before the screens open.
            Assert.True(CompAssesmentType.DB.SaveObject(a))
            Dim f = Open(Of SelbeNor.FrmCompBehaviors)()
            ' Behaviour types are not bound on FrmCompBehaviors itself but inside its
            ' UCCompBehaviourTypes control, so HasRow is pointed at that control.
            Assert.True(HasRow(Ctl(Of SelbeNor.UCCompBehaviourTypes)(f, "UCCompBehaviourTypes1"), "CompBehaviourTypeBindingSource", t))
            ' Assessment types have their own screen, opened separately and checked through its
            ' own binding source.
            Assert.True(HasRow(Open(Of SelbeNor.frmCompAssessmentTypes)(), "CompAssesmentTypeBindingSource", a))
        End Sub

        <Fact>
        Public Sub ComplianceBehaviours_OpeningKeepsEachBehaviourInItsType()
            Dim t = Saved(CompBehaviourType.DB, New CompBehaviourType With {.TypeName = "Conduct"})
            Dim b = Saved(CompBehaviour.DB, New CompBehaviour With {.SName = "Shouting", .CompBehaviourType_Parent = t})
            ' The form is opened only for what happens when it loads; nothing on it is read.
            Open(Of SelbeNor.FrmCompBehaviors)()
            ' After the screen has loaded, the type must still have exactly one behaviour, the
            ' saved one: Single fails if loading left the type with none or with more than one.
            Assert.Equal(CInt(b.PrimaryKey), CInt(CompBehaviour.DB.fromParent(t).Single.PrimaryKey))
        End Sub

        <Fact>
        Public Sub CustomColumnNames_GridShowsTheRows_AndAnEditInTheGridIsSaved()
            Dim n = Saved(CustomColName.DB, New CustomColName With {.ColumnName = "Loyalty", .CustomNum = 1})
            Dim f = Open(Of SelbeNor.frmCustomColNames)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            ' Single, not First: the saved name must appear in exactly one grid row, and h is that
            ' row's handle.
            Dim h = Enumerable.Range(0, gv.RowCount).Single(Function(i) CInt(CType(gv.GetRow(i), CustomColName).PrimaryKey) = CInt(n.PrimaryKey))
            ' The user types into the cell, as in the grid on screen.
            Dim dgv = Ctl(Of Control)(f, "GridControl1").Controls.OfType(Of DataGridView).Single
            ' The DataGridView inside GridControl1 is edited rather than the GridView; its current
            ' cell is put on row h and on the column whose DataPropertyName is ColumnName, found
            ' by binding so the column's position does not matter, which relies on h also being
            ' that row's index in the DataGridView.
            dgv.CurrentCell = dgv.Rows(h).Cells(dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.DataPropertyName = "ColumnName").Index)
            ' The steps follow a keyed edit: begin the edit, type into the editing control, mark
            ' the cell dirty, then end the edit, which commits the text to the bound row.
            dgv.BeginEdit(True)
            dgv.EditingControl.Text = "Tier"
            dgv.NotifyCurrentCellDirty(True)
            dgv.EndEdit()
            ' As with breaks, the new name must be found in the table, read back by key.
            Assert.Equal("Tier", CustomColName.DB.GetOneByPk(n.PrimaryKey).ColumnName)
        End Sub

        <Fact>
        Public Sub CustomColumns_ListNamesAndMappings()
            Dim n = Saved(CustomColName.DB, New CustomColName With {.ColumnName = "Loyalty", .CustomNum = 1})
            ' A mapping belongs to a custom column name, so the name is saved first and set as its
            ' parent.
            Dim m = Saved(CustomMapping.DB, New CustomMapping With {.CustomIdentifier = "G", .DisplayValue = "Gold", .CustomColName_Parent = n})
            Assert.True(HasRow(Open(Of SelbeNor.frmCustomColNames)(), "CustomColNameBindingSource", n))
            Assert.True(HasRow(Open(Of SelbeNor.frmCustomMapping)(), "CustomMappingBindingSource", m))
        End Sub

        <Fact>
        Public Sub Escalations_ListSchedulesAndTheFocusedScheduleSteps()
            ' A second schedule is saved ahead of the one under test so the grid has at least two
            ' rows to move focus between.
            Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Bar"})
            Dim g = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Floor"})
            Dim ug = Saved(UserGroup.DB, New UserGroup With {.DisplayName = "Hosts"})
            ' EscalationSv.SaveObject answers False for a new step although it saves it.
            Dim e As New Escalation With {.EscalationGroup_Parent = g, .EscalationLevel = 0, .UserGroup_Parent = ug}
            ' The step is level 0 of schedule g and goes to the user group ug; whether it was
            ' stored is checked later through the screen.
            Escalation.DB.SaveObject(e)
            Dim f = Open(Of SelbeNor.frmEscalationGroupsandChildren)()
            Assert.True(HasRow(f, "EscalationGroupBindingSource", g))
            ' The steps grid starts empty and follows the schedule that becomes current.
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "gvSchedules")
            Dim h = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), EscalationGroup).PrimaryKey) = CInt(g.PrimaryKey))
            ' Focus first goes to some other row, row 1 when h is 0 and row 0 otherwise, so the
            ' final move to h is a real change of current schedule: for h = 0 focus goes 1 then 0,
            ' and for h = 3 it goes 0 then 3, with Pump called after each move.
            gv.FocusedRowHandle = If(h = 0, 1, 0)
            Pump()
            gv.FocusedRowHandle = h
            Pump()
            ' Once g is current, the steps source must hold its step e.
            Assert.True(HasRow(f, "EscalationBindingSource", e))
            ' The steps source must hold no EscalationGroup rows, so it lists steps and not
            ' schedules.
            Assert.False(Rows(Of EscalationGroup)(f, "EscalationBindingSource").Any)
        End Sub

        <Fact>
        Public Sub Devices_DectEmailAndIPOutputScreensListTheirDeviceType()
            Dim dect = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Ext 201", .DeviceType = NMApp.DeviceTypes.Dect, .DeviceAddress = "201"})
            Dim mail = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Duty manager", .DeviceType = NMApp.DeviceTypes.Email, .DeviceAddress = "duty@venue.example"})
            ' Both screens bind a ServiceDeviceBindingSource, so each is checked both ways: its
            ' own device type is listed and the other type is not.
            Dim dectRows = Rows(Of ServiceDevice)(Open(Of SelbeNor.frmDectExtensions)(), "ServiceDeviceBindingSource")
            Assert.Contains(dectRows, Function(r) CInt(r.PrimaryKey) = CInt(dect.PrimaryKey))
            Assert.DoesNotContain(dectRows, Function(r) CInt(r.PrimaryKey) = CInt(mail.PrimaryKey))
            Dim mailRows = Rows(Of ServiceDevice)(Open(Of SelbeNor.frmEmailDevices)(), "ServiceDeviceBindingSource")
            Assert.Contains(mailRows, Function(r) CInt(r.PrimaryKey) = CInt(mail.PrimaryKey))
            Assert.DoesNotContain(mailRows, Function(r) CInt(r.PrimaryKey) = CInt(dect.PrimaryKey))

            ' The ribbon's IP and web outputs open one screen, told the device type before it shows.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Signage"})
            Dim web = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Lobby screen", .DeviceType = NMApp.DeviceTypes.WEBNOTIFY, .NMConnection_Parent = c})
            Dim ip = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Relay", .DeviceType = NMApp.DeviceTypes.IPNOTIFY, .NMConnection_Parent = c})
            ' The outputs screen is created directly rather than through Open, so devtype can be
            ' set before it is shown; Show then displays this very instance.
            Dim outputs As New SelbeNor.frmIPandWebOutputs With {.devtype = NMApp.DeviceTypes.WEBNOTIFY}
            ' Both devices share one connection and differ only in DeviceType, so devtype alone
            ' decides which is listed: the web device must be, the IP device must not.
            Dim webRows = Rows(Of ServiceDevice)(Show(outputs), "ServiceDeviceBindingSource")
            Assert.Contains(webRows, Function(r) CInt(r.PrimaryKey) = CInt(web.PrimaryKey))
            Assert.DoesNotContain(webRows, Function(r) CInt(r.PrimaryKey) = CInt(ip.PrimaryKey))
        End Sub

        <Fact>
        Public Sub CalendarEvents_ListTheCalendarCycleEventsOnly()
            ' (Left in the test database: ScheduledEventSv.Delete needs the event's cycle row.)
            Dim cal As New ScheduledEvent With {.Cycle = NMApp.service.EventCycle.Calender, .FirstEvent = Now.AddDays(1)}
            ' Both events start a day ahead and differ only in Cycle, so the screen's choice of
            ' rows rests on the cycle alone.
            Dim daily As New ScheduledEvent With {.Cycle = NMApp.service.EventCycle.Daily, .FirstEvent = Now.AddDays(1)}
            Assert.True(ScheduledEvent.DB.SaveObject(cal))
            Assert.True(ScheduledEvent.DB.SaveObject(daily))
            Dim shown = Rows(Of ScheduledEvent)(Open(Of SelbeNor.frmCalendarEvents)(), "ScheduledEventBindingSource")
            Assert.Contains(shown, Function(r) CInt(r.PrimaryKey) = CInt(cal.PrimaryKey))
            Assert.DoesNotContain(shown, Function(r) CInt(r.PrimaryKey) = CInt(daily.PrimaryKey))
        End Sub


        <Fact>
        Public Sub AnalogSensors_ListSensors()
            ' An analogue sensor hangs off a base unit, which hangs off a connection with the
            ' Analog target, and it also needs a category, so all three are saved first.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Sensor hub", .Target = NMApp.ConnectionTargets.Analog})
            Dim u = Saved(SensorBaseUnit.DB, New SensorBaseUnit With {.UnitName = "Cellar", .NMConnection_Parent = c})
            Dim cat = Saved(SensorCategory.DB, New SensorCategory With {.DisplayName = "Temperature"})
            Dim s = Saved(AnaSensor.DB, New AnaSensor With {.SensorPrefix = "T", .SIndex = 1, .ConIndex = 1, .SensorBaseUnit_Parent = u, .SensorCategory_Parent = cat})
            Assert.True(HasRow(Open(Of SelbeNor.frmAnaSensorConfig)(), "AnaSensorBindingSource", s))
        End Sub

        <Fact>
        Public Sub Alerts_ListAlerts()
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Alarms"})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.DisplayName = "Floor"})
            ' The notify event behind the alert needs both an escalation group and a notify group,
            ' each saved before it.
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "Queue too long", .EventType = NMApp.service.EventTypes.Alarm, .EscalationGroup_Parent = eg, .NotifyGroup_Parent = ng})
            Dim a = Saved(Of Alert)(Alert.DB, New Alert With {.NotifyEvent_Parent = ne, .AlertType = NMApp.AlertTypes.NotInSafeQueue})
            Dim f = Open(Of SelbeNor.frmAlertsNew)()
            Assert.True(HasRow(f, "AlertBindingSource", a))
        End Sub

        <Fact>
        Public Sub MembersAndPersonsOfInterest_ListTheirRows()
            Dim tier = Saved(MemberGroup.DB, New MemberGroup With {.DisplayName = "Gold"})
            ' The member is saved under a member group; the person of interest below has no
            ' parent.
            Dim c = Saved(Customer.DB, New Customer With {.MemberId = "M501", .FirstName = "Ann", .LastName = "Lee", .MemberGroup_Parent = tier})
            Dim p = Saved(CustomerFirstCard.DB, New CustomerFirstCard With {.CustomerName = "Bob Smith", .MemberId = "M502"})
            Assert.True(HasRow(Open(Of SelbeNor.frmCustomers)(), "CustomerBindingSource", c))
            Assert.True(HasRow(Open(Of SelbeNor.frmCustomerFirstCards)(), "CustomerFirstCardBindingSource", p))
        End Sub

        <Fact>
        Public Sub AttendantEvents_ListsEachEventOnce_AndPrintShowsTheEventsLoggedInThePeriod()
            ' The two login events differ only in time: the first falls inside the report period
            ' set below, the second a month later, outside it.
            Dim inside = Saved(ApplicationEvent.DB, New ApplicationEvent With {.Date_Time = New Date(2031, 5, 2, 10, 0, 0), .EventType = NMApp.Reports.AppEvents.Login_Attendant, .EventInfo = "in"})
            Dim outside = Saved(ApplicationEvent.DB, New ApplicationEvent With {.Date_Time = New Date(2031, 6, 2, 10, 0, 0), .EventType = NMApp.Reports.AppEvents.Login_Attendant, .EventInfo = "out"})
            Dim f = Open(Of SelbeNor.frmAppEventReports)()
            Dim listed = Rows(Of DORMERIX.Utilities.EnumHolder)(f, "AppeventsEnumHolderBindingSource")
            ' The list must hold one entry per distinct AppEvents value: counting distinct
            ' integers rather than names means enum members that share a value count once.
            Assert.Equal([Enum].GetValues(GetType(NMApp.Reports.AppEvents)).Cast(Of Integer).Distinct.Count, listed.Count)
            ' The report period is held by the DevStartEndDates object behind
            ' StartEndTimesBindingSource, so setting its start and end here sets the range the
            ' print uses.
            Dim se = CType(Ctl(Of BindingSource)(f, "StartEndTimesBindingSource").DataSource, DevReports.DevStartEndDates)
            se.ReportStart = New Date(2031, 5, 1)
            se.ReportEnd = New Date(2031, 5, 31)
            Dim shown As IList = Nothing
            ' Print opens a report dialog; Answering runs the click and hands that dialog to the
            ' second delegate, which reads the ReportInfoRI control's ResultList and then closes
            ' the dialog so the test can go on.
            Answering(Sub() Click(f, "BarPrint"), Sub(d)
                                                        shown = CType(Ctl(Of WelneRia.ReportInfoRI)(d, "rir").ResultList, IList)
                                                        d.Close()
                                                    End Sub)
            Assert.Contains(shown.Cast(Of ApplicationEvent), Function(r) CInt(r.PrimaryKey) = CInt(inside.PrimaryKey))
            ' Only the event inside the period may be among the printed results.
            Assert.DoesNotContain(shown.Cast(Of ApplicationEvent), Function(r) CInt(r.PrimaryKey) = CInt(outside.PrimaryKey))
        End Sub

        <Fact>
        Public Sub ClientSettings_ShowsTheSingleSettingRow()
            Dim f = Open(Of SelbeNor.frmClientSettings)()
            ' Assert.Single fails unless the settings screen binds exactly one ClientSetting row.
            Assert.Single(Rows(Of ClientSetting)(f, "ClientSettingBindingSource"))
        End Sub
    End Class

End Namespace
