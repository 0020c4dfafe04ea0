Imports System.Windows.Forms
Imports DAL.OBJ
Imports NMApp
Imports Xunit

Namespace DalnoRoTests

    ''' <summary>
    ''' Front-office screens opened as the client opens them (NMClient.frmMain as the MDI host, or
    ''' CalviLio's Screencontroller for the count tiles), over rows in the SQL Server stand-in.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ScreenTests
        ''' <summary>
        ''' Fixture whose Port the direct SQL in these tests uses.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture

        ''' <summary>
        ''' Each test starts with a single ClientSettings row: no general or user-edit login
        ''' requirement, and transfers allowed.
        ''' </summary>
        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
            FrontOffice.Exec(_db.Port, "DELETE FROM ClientSettings")
            FrontOffice.Exec(_db.Port, "INSERT INTO ClientSettings (RequiresLoginGeneral, LogOffPemissionLevel, RequireLogOffAuthorisation, RequiresLoginUserAddEdit, AutoClientScreen, AllowTransfers) VALUES (0, 70, 1, 0, 0, 1)")
        End Sub

        <Fact>
        Public Sub CallBoard_ShowsTheOpenCallsAndTheRegistrationState()
            Dim ne As New NotifyEvent With {.NotName = "Hopper " & Guid.NewGuid.ToString("N").Substring(0, 4), .AllowDelete = Users.UserDelete.Always}
            Assert.True(NotifyEvent.DB.SaveObject(ne))
            ' An open call (IsFinalised 0) inserted directly. Exec returns the new identity, which
            ' becomes pk.
            Dim pk = FrontOffice.Exec(_db.Port, "INSERT INTO CurrentMessages (NotifyEvent_ID, Time_Received, Machine_IDString, IsFinalised, TimeAcknowleged) VALUES (@p0, @p1, 'M7', 0, @p2)", CInt(ne.PrimaryKey), Now, New Date(1900, 1, 1))

            Using main As New NMClient.frmMain()
                DalnoRo.frmCurrentMessage.IShowFromMDI = main
                main.Show()
                Dim board = main.Openchild(Of DalnoRo.frmCurrentMessage)(Nothing, True)
                Dim bs = FrontOffice.Field(Of BindingSource)(board, "CurrentMessageBindingSource")
                ' Pumps in 200 ms steps until the row appears or 10 s pass. The Contains after the
                ' loop fails the test if the deadline passes first.
                Dim until = Now.AddSeconds(10)
                While Now < until AndAlso Not bs.List.Cast(Of CurrentMessage).Any(Function(c) c.PrimaryKey = pk)
                    FrontOffice.Pump(200)
                End While
                Assert.Contains(bs.List.Cast(Of CurrentMessage), Function(c) c.PrimaryKey = pk)
                ' The licence state is shown, never hidden.
                Dim reg = FrontOffice.Field(Of DevExpress.XtraBars.BarItem)(board, "barreg")
                Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, reg.Visibility)
                ' The board is exited before main is disposed, and the data getters are stopped
                ' afterwards so their threads end with the test.
                FrontOffice.ClickBar(board, "barexit")
            End Using
            FrontOffice.StopDataGetters()
        End Sub

        <Fact>
        Public Sub LocationSettings_OpenWithTheirChecks_AndSaveTheLocationToTheRegistry()
            ' Not in a Using block, so the Finally disposes the form even when the assertion
            ' fails.
            Dim f As New DalnoRo.frmClientRegSettings()
            f.Show()
            Try
                FrontOffice.Pump(300)
                Dim location = FrontOffice.Field(Of TextBox)(f, "ClientLocationTextBox")
                ' The field is edited and then left, which writes it to the settings, before the ribbon's Save.
                location.Text = "Front desk"
                ' WriteValue pushes the text into the bound settings, as leaving the field would.
                ' Index 0 assumes the box's first binding is the location.
                location.DataBindings(0).WriteValue()
                FrontOffice.ClickBar(f, "barSave")
                Assert.Equal("Front desk", New ClientRegistry().ClientLocation)
            Finally
                f.Dispose()
            End Try
        End Sub

        <Fact>
        Public Sub PeopleCounts_AdjustCount_SavesTheZonesNewCount()
            ' A random four-character suffix keeps zone names distinct. The CMeZones row starts
            ' with count 12, and Exec returns its identity, cmz.
            Dim z As New Zone With {.ZoneName = "Bar " & Guid.NewGuid.ToString("N").Substring(0, 4)}
            Assert.True(Zone.DB.SaveObject(z))
            Dim cmz = FrontOffice.Exec(_db.Port, "INSERT INTO CMeZones (Zone_ID, CurrentCount, MaxValue, MinValue, HighAlarm, HighHighAlarm, LowAlarm, DeadBand, AlarmState, AcknowledgedState) VALUES (@p0, 12, 500, 0, 400, 450, 0, 1, 0, 0)", CInt(z.PrimaryKey))
            Dim view As New DalnoRo.frmCountmeClientView()
            view.Show()
            Try
                FrontOffice.Pump(300)
                ' The answer checks that the dialog is a frmCountReset showing 12, then sets 30
                ' and resets. The 12D literal matches SpinEdit.Value's Decimal type. A failed
                ' assertion inside the answer closes the dialog and is rethrown by Answer.
                FrontOffice.Answer(Sub() FrontOffice.ClickBar(view, "barReset"),
                                   Sub(f)
                                       Assert.IsType(Of DalnoRo.frmCountReset)(f)
                                       Assert.Equal(12D, FrontOffice.Field(Of DevExpress.XtraEditors.SpinEdit)(f, "SpinEdit1").Value)
                                       FrontOffice.Field(Of DevExpress.XtraEditors.SpinEdit)(f, "SpinEdit1").Value = 30
                                       FrontOffice.ClickBar(f, "barReset")
                                   End Sub)
            Finally
                view.Close()
            End Try
            ' Read from the database after the view is closed, by the CMeZones key Exec returned.
            Assert.Equal(30, CInt(FrontOffice.Rows(_db.Port, "SELECT CurrentCount FROM CMeZones WHERE CMeZone_ID = @p0", CInt(cmz)).Rows(0)(0)))
        End Sub
        <Fact>
        Public Sub MembersAtMachines_ShowsTheMembersCardedIn()
            Dim member = "Member " & Guid.NewGuid.ToString("N").Substring(0, 6)
            ' Two movements: the member still in (okIN, no out time), and "Gone", with an out time
            ' and a different status. Either difference could be what keeps "Gone" out of the
            ' list.
            FrontOffice.Exec(_db.Port, "INSERT INTO CardMovements (CardInTime, MemberId, MemberName, MachineId_In, MovementStatus) VALUES (@p0, '77', @p1, 'M3', @p2)", Now, member, CInt(NMApp.Misc.CardInOutStatus.okIN))
            FrontOffice.Exec(_db.Port, "INSERT INTO CardMovements (CardInTime, CardOutTime, MemberId, MemberName, MachineId_In, MovementStatus) VALUES (@p0, @p0, '78', 'Gone', 'M4', @p1)", Now, CInt(NMApp.Misc.CardInOutStatus.okIN) + 1)
            Using main As New NMClient.frmMain()
                main.Show()
                ' The list is read right after Openchild returns, with no pumping.
                Dim f = main.Openchild(Of DalnoRo.frmMembersAtMachines)(Nothing, False)
                Dim rows = FrontOffice.Field(Of BindingSource)(f, "CardMovementBindingSource").List.Cast(Of CardMovementDirect).ToList()
                Assert.Contains(rows, Function(r) r.MemberName = member)
                Assert.DoesNotContain(rows, Function(r) r.MemberName = "Gone")
            End Using
        End Sub
        <Fact>
        Public Sub SensorView_FromTheClientRibbon_ShowsTheCategorysGauges()
            ' A category with a unique name, a connection and base unit for the sensors, and then
            ' two sensors in the category.
            Dim cat = "Fridges " & Guid.NewGuid.ToString("N").Substring(0, 4)
            Dim sc = FrontOffice.Exec(_db.Port, "INSERT INTO SensorCategorys (CategoryName, ReAlarmOnAckMinutes) VALUES (@p0, 5)", cat)
            Dim con = FrontOffice.Exec(_db.Port, "INSERT INTO NMConnections (DeviceName, IPAddress, Target) VALUES ('Sensor base', '127.0.0.1', 0)")
            Dim unit = FrontOffice.Exec(_db.Port, "INSERT INTO SensorBaseUnits (UnitIdentifier, UnitName, NMConnection_ID) VALUES ('B1', 'Base 1', @p0)", CInt(con))
            For Each n In {"Fridge 1", "Fridge 2"}
                FrontOffice.Exec(_db.Port, "INSERT INTO AnaSensors (SensorName, SensorCategory_ID, SensorBaseUnit_ID, LowAlarm, HighAlarm, CurrentLevel, MaxValue, MinValue, SensorState, AlarmState, AcknowledgedState, BatteryAckState, ErrorShort) VALUES (@p0, @p1, @p2, 1, 8, 4, 20, 0, 0, 0, 0, 0, 0)", n, CInt(sc), CInt(unit))
            Next
            Using main As New NMClient.frmMain()
                main.Show()
                ' The forms open before the click let the new sensor view be told apart.
                Dim before = Application.OpenForms.Cast(Of Form).ToList()
                ' The ribbon's sensor buttons carry the categories; press the one of this category.
                Dim button = {"barViewSensor1", "barViewSensor2", "BarViewSensors3", "barViewSensors4", "barViewSensors5", "barViewSensors6"}.
                    Select(Function(n) FrontOffice.Field(Of DevExpress.XtraBars.BarItem)(main, n)).
                    First(Function(b) TypeOf b.Tag Is SensorCategory AndAlso CType(b.Tag, SensorCategory).PrimaryKey = sc)
                button.PerformClick()
                ' Single requires exactly one new frmSensorView.
                Dim view = Application.OpenForms.OfType(Of DalnoRo.frmSensorView).Single(Function(f) Not before.Contains(f))
                Try
                    Assert.Equal(cat, view.Text)
                    ' One entry per sensor inserted, so 2.
                    Assert.Equal(2, FrontOffice.Field(Of IDictionary)(view, "dictsc").Count)
                Finally
                    view.Close()
                End Try
            End Using
        End Sub
        <Fact>
        Public Sub CloseCallData_WithNoSavedDates_OpensEmptyAndPickedDatesShowTheirClosedCalls()
            ' A cancellation row dated now, with a unique reason to find it by.
            Dim reason = "Closed " & Guid.NewGuid.ToString("N").Substring(0, 6)
            FrontOffice.Exec(_db.Port, "INSERT INTO CMCancelDatas (CancelDate, DefinitionResult) VALUES (@p0, @p1)", Now, reason)
            ' The form runs in a new empty working directory. The Finally restores the old
            ' directory and deletes the new one with its contents.
            Dim olddir = Environment.CurrentDirectory
            Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "closecalls_" & Guid.NewGuid.ToString("N"))
            IO.Directory.CreateDirectory(dir)
            Environment.CurrentDirectory = dir
            Try
                Using main As New NMClient.frmMain()
                    main.Show()
                    Dim f = main.Openchild(Of DalnoRo.frmCloseCallData)(Nothing, False)
                    ' The form must survive Hideschedule undisposed.
                    f.Hideschedule()
                    Assert.False(f.IsDisposed)
                    Dim rows = FrontOffice.Field(Of BindingSource)(f, "CMCancelDataDirectBindingSource")
                    ' Empty even though a row for today exists, since no dates are set yet.
                    Assert.Empty(rows.List)
                    ' Each date picked in the panel reloads the grid.
                    Dim dc = FrontOffice.Field(Of NMControls.DateControl)(f, "DateControl1")
                    ' The end date, tomorrow, is set before the start date, today, so today's row
                    ' falls inside the range once the start is picked.
                    FrontOffice.Field(Of DevExpress.XtraEditors.DateEdit)(dc, "EndDateDateEdit").EditValue = Today.AddDays(1)
                    FrontOffice.Field(Of DevExpress.XtraEditors.DateEdit)(dc, "StartDateDateEdit").EditValue = Today
                    Assert.Contains(rows.List.Cast(Of CMCancelDataDirect), Function(r) r.DefinitionResult = reason)
                End Using
            Finally
                Environment.CurrentDirectory = olddir
                IO.Directory.Delete(dir, True)
            End Try
        End Sub

        <Fact>
        Public Sub CloseCallData_ScheduleReport_SchedulesTheCancellationReport()
            ' Captured inside the answer and asserted after the form is disposed, outside Answer.
            Dim rt As Reports.ReportTypes
            ' The form is never shown; only its schedule button is clicked. The answer reads the
            ' dialog's ReportInfo and closes the dialog itself.
            Using f As New DalnoRo.frmCloseCallData()
                FrontOffice.Answer(Sub() FrontOffice.ClickBar(f, "barScheduleReport"),
                                   Sub(d)
                                       rt = CType(FrontOffice.Field(Of BindingSource)(d, "ReportInfoBindingSource").DataSource, ReportInfo).ReportType
                                       d.Close()
                                   End Sub)
            End Using
            Assert.Equal(Reports.ReportTypes.CancelReport, rt)
        End Sub

        <Fact>
        Public Sub UserEdit_UserWithoutNotifications_SavesTheChosenGroup()
            ' One tag makes both the group name and the user name unique.
            Dim tag = Guid.NewGuid.ToString("N").Substring(0, 6)
            Dim ug As New UserGroup With {.DisplayName = "Bar" & tag}
            Dim u As New NMUser With {.NMUserName = "g" & tag, .LastName = "G", .Password = "x", .AccessLevel = AccessLevels.operator1}
            Assert.True(UserGroup.DB.SaveObject(ug) AndAlso NMUser.DB.SaveObject(u))
            Using f As New DalnoRo.frmUserEdit2(u, AccessLevels.admin, False)
                f.Show()
                ' Set on the form's own NMUser. ResetBindings(False) then refreshes the bound
                ' controls' values before Save.
                f.NMUser.HandlesNotifications = False
                f.NMUser.UserGroupPKs = CStr(ug.PrimaryKey)
                FrontOffice.Field(Of BindingSource)(f, "NMUserBindingSource").ResetBindings(False)
                FrontOffice.Answer(Sub() FrontOffice.ClickBar(f, "barSave"))
            End Using
            ' A sequence equality, so u must end in exactly that one group and no other.
            Assert.Equal({CInt(ug.PrimaryKey)}, NMUserUGroup.DB.GetNMUserUGroups(u).Select(Function(x) CInt(x.UserGroup_Parent.PrimaryKey)))
        End Sub
    End Class

End Namespace
