Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports DAL.OBJ
Imports NMApp
Imports ServiceFuncs
Imports Xunit

Namespace ServiceFuncsTests

    ''' <summary>
    ''' Calls the service makes by itself or from other inputs (calendar events, CashTrax alerts, events
    ''' with no escalation group), through Init's steps after the licence check and the worker cycle's
    ''' steps, with a 127.0.0.1 listener as the pager.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ServiceCycleTests
        Inherits SelbeNorTests.ScreenTestBase
        ''' <summary>
        ''' The shared database fixture; its Port is the only thing read from it, to build the
        ''' connection string in SavedCalls.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture
        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        ''' <summary> The service after its licence check, its clock a minute ahead, each cycle fed from the input's queue. </summary>
        Private Class ServiceAfterLicence
            Inherits ServiceMessageFlowTests.ServiceAfterLicence
            Implements CR.General.IDateGetter
            ''' <summary>
            ''' Service time is one minute ahead of the wall clock, so the calendar events due in 20
            ''' seconds are already due on the first cycle. Only the calendar test points DateGetter
            ''' at this object.
            ''' </summary>
            Public Function GetDate() As Date Implements CR.General.IDateGetter.GetDate
                Return Now.AddMinutes(1)
            End Function
            ''' <summary>
            ''' Queues each message under InputPk, takes what the queue hands back for a limit of
            ''' 10, and runs one base cycle on that list. With no arguments the list is empty, so
            ''' the cycle runs only its own timed steps.
            ''' </summary>
            Public Overloads Sub Cycle(ParamArray msgs() As String)
                Dim que As New ServiceBase.PKStringDRQue
                For Each m In msgs
                    que.AddMessage(m, InputPk)
                Next
                Dim lst As New List(Of ServiceBase.PKStringDRQue.PKStringDR)
                que.GetMessages(lst, 10)
                Cycle(lst)
            End Sub
            ''' <summary>
            ''' Primary key of the input connection that queued messages are credited to. The
            ''' CashTrax test leaves it at 0 because it never passes messages to Cycle.
            ''' </summary>
            Public InputPk As Integer
        End Class

        ''' <summary>
        ''' Returns one NotifyEvent_ID per CurrentMessages row for the machine, so the list's length
        ''' is the number of calls the service has saved for it. A fresh connection is opened on
        ''' each call, so repeated polls see rows committed since the last one.
        ''' </summary>
        Private Function SavedCalls(machine As Integer) As List(Of Integer)
            Dim res As New List(Of Integer)
            Using sc As New SqlClient.SqlConnection("Server=127.0.0.1," & _db.Port & ";Database=SelbeNor;User Id=sa;Password=sa")
                sc.Open()
                Dim cmd As New SqlClient.SqlCommand("SELECT NotifyEvent_ID FROM CurrentMessages WHERE Machine_ID = @m", sc)
                cmd.Parameters.AddWithValue("@m", machine)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        res.Add(CInt(r(0)))
                    End While
                End Using
            End Using
            Return res
        End Function

        ''' <summary>
        ''' Polls every 50 ms until cond holds or secs pass, then tests cond once more. A condition
        ''' that comes true right at the deadline is therefore still reported as true.
        ''' </summary>
        Private Shared Function WaitFor(cond As Func(Of Boolean), Optional secs As Integer = 10) As Boolean
            Dim until = Now.AddSeconds(secs)
            While Not cond() AndAlso Now < until
                Threading.Thread.Sleep(50)
            End While
            Return cond()
        End Function

        ''' <summary>
        ''' A machine in a zone, an escalation group paging the zone's attendant of a group, a TCP
        ''' input whose map reads "machine,event,", and the attendant signed in with a pager on pagerPort.
        ''' </summary>
        Private Function SaveSite(machine As Integer, ident As String, pagerPort As Integer, events As Func(Of EscalationGroup, Zone, IEnumerable(Of NotifyEvent))) As NMConnection
            ' The ident suffix keeps names apart between tests that share the database.
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Cycle zone " & ident, .ZoneNumber = 83, .Venue_Parent = Saved(Venue.DB, New Venue With {.DisplayName = "Cycle venue " & ident})})
            Saved(NMMachine.DB, New NMMachine With {.MachineIdentifier = CStr(machine), .Machine_ID = machine, .Zone_Parent = z})
            Dim ug = Saved(UserGroup.DB, New UserGroup With {.DisplayName = "Cycle hosts " & ident})
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Cycle steps " & ident})
            ' Level 0 pages the attendant of ug in the call's zone. The user signed in at the end
            ' of this method belongs to ug and covers zone z, so that user is the one paged.
            Saved(Escalation.DB, New Escalation With {.EscalationGroup_Parent = eg, .EscalationLevel = 0, .UserGroup_Parent = ug,
                .EscalationType = EscalationType.Same_Zone, .UserTargetType = UserTargetType.Attendant})
            ' The callback receives the group and zone to build the test's own events. The TCP
            ' event whose Identifier is ident is always appended, so "machine,ident," always
            ' matches an event.
            Dim nes = events(eg, z).ToList
            nes.Add(Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Cycle tcp " & ident, .Identifier = ident, .EventType = NMApp.service.EventTypes.Server, .EscalationGroup_Parent = eg}))

            ' The tests feed this input through ServiceAfterLicence.Cycle with its key as InputPk,
            ' not through its socket. End character 13 is the carriage return the tests append.
            Dim incon = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "cycle input " & ident, .ConnectionType = ConnectionType.IP_Connection_Server, .IPAddress = "127.0.0.1", .ListeningPort = 1,
                .Splitter_Parent = New Splitter With {.SplitterType = Splitters.End_Char_Splitter, .SingleEndChar = True, .EndCharAscValue = 13}})
            ' "8301,CE," followed by CR splits on commas into "8301", "CE" and "", three parts.
            ' The trailing comma is what makes the message meet Expectedlength 3.
            Dim root As New MapItem("cycle input " & ident) With {.NMConnection_Parent = incon, .DelimitedFixed = NMApp.MessageParts.MSGStructure.Delimited,
                .Delimiter = NMApp.MessageParts.Delimiters.Comma, .Expectedlength = 3}
            root.AddItem("machine", 0, -1, NMApp.MessageParts.MessagePartNames.MachineId)
            root.AddItem("event", 1, -1, NMApp.MessageParts.MessagePartNames.NotificationType)
            root.Save()

            ' Called before this test's pager output is saved, so the listener below is meant to
            ' be the pager target.
            ServiceConnectionTests.RemoveOtherOutputs()
            ' The service connects out to the test's listener as a client, which is why each test
            ' accepts the connection after InitAfterLicence.
            Dim outcon = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "cycle pager tx", .Target = ConnectionTargets.Pager, .ConnectionType = ConnectionType.IP_Connection_Client,
                .IPAddress = "127.0.0.1", .RemotePort = pagerPort, .Enabled = True})
            ' Pages counts the occurrences of this address followed by a comma.
            Dim sd = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "cycle pager", .DeviceAddress = "0083", .DeviceType = DeviceTypes.Pager, .NMConnection_Parent = outcon})
            Dim u = Saved(NMUser.DB, New NMUser With {.Name = "cycle" & ident})
            Saved(NMUserUGroup.DB, New NMUserUGroup With {.NMUser_Parent = u, .UserGroup_Parent = ug})
            Dim serr = ""
            ' Signs the user in with the pager, the zone and every event in nes, joined as
            ' comma-separated keys. serr is not checked.
            NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(u, New UserAvailUpdate With {.Devices = CStr(sd.PrimaryKey),
                .Zones = CStr(z.PrimaryKey), .NotifyEvents = String.Join(",", nes.Select(Function(n) CStr(n.PrimaryKey)))}, serr)
            Return incon
        End Function

        ''' <summary> What the pager transmitter received within a few seconds. </summary>
        Private Shared Function Pages(peer As TcpClient, count As Integer) As String
            ' Collects text until count pages are seen, the peer closes, or a 3-second read
            ' timeout raises IOException. The exception is swallowed, so whatever arrived is
            ' returned.
            Dim got = ""
            peer.ReceiveTimeout = 3000
            Dim buf(1023) As Byte
            Try
                ' Split gives occurrences + 1 parts, so the loop stops once count occurrences
                ' arrive. For count 2 it reads until 3 parts, which is the value the calendar test
                ' asserts.
                While got.Split({"0083,"}, StringSplitOptions.None).Length <= count
                    Dim n = peer.GetStream().Read(buf, 0, buf.Length)
                    If n = 0 Then Exit While
                    got &= Encoding.ASCII.GetString(buf, 0, n)
                End While
            Catch ex As IO.IOException
            End Try
            Return got
        End Function

        <Fact>
        Public Sub TwoDueCalendarEventsArePagedAndALaterTcpMessageStillBecomesACall()
            ' Port 0 lets the system pick a free port, which is read back from LocalEndpoint.
            Dim pagerPeer As New TcpListener(IPAddress.Loopback, 0)
            pagerPeer.Start()
            Dim cal As New List(Of ScheduledEvent)
            Dim incon = SaveSite(8301, "CE", CType(pagerPeer.LocalEndpoint, IPEndPoint).Port,
                Function(eg, z)
                    ' Added as the calendar screen's Add adds them (frmCalendarEdit), due in 20 s.
                    Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.GroupName = "Cycle shows"})
                    For Each n In {"Cycle cal A", "Cycle cal B"}
                        ' Each event is entered field by field and saved with barSave; the
                        ' ScheduledEvent the screen saved is kept to check IsCompleted later.
                        Dim d = Show(New SelbeNor.frmCalendarEdit(Nothing))
                        SelbeNorTests.CalendarScreenTests.Enter(d, "NotNameTextEdit", n)
                        SelbeNorTests.CalendarScreenTests.Enter(d, "FirstEventDateEdit", Now.AddSeconds(20))
                        SelbeNorTests.CalendarScreenTests.Enter(d, "Zone_ParentTextEdit", z)
                        SelbeNorTests.CalendarScreenTests.Enter(d, "EscalationGroup_ParentTextEdit", eg)
                        SelbeNorTests.CalendarScreenTests.Enter(d, "NotifyGroup_ParentTextEdit", ng)
                        Click(d, "barSave")
                        cal.Add(d.ScheduledEvent)
                    Next
                    ' The events' NotifyEvents go into the attendant's sign-in, so the attendant
                    ' covers the calendar pages.
                    Return cal.Select(Function(s) s.NotifyEvent_Parent)
                End Function)
            ' The service's clock reads a minute on, when the events are due.
            Dim sb As New ServiceAfterLicence With {.InputPk = incon.PrimaryKey}
            ' Makes the service read time from GetDate.
            sb.DateGetter = sb
            sb.InitAfterLicence()
            Try
                ' Blocks until the service's pager output connects, which InitAfterLicence starts.
                Using peer = pagerPeer.AcceptTcpClient()
                    ' Two cycles with no input. The assertions that follow expect both calendar
                    ' events to have been paged and marked completed by them.
                    sb.Cycle()
                    sb.Cycle()
                    ' Two pages give three parts.
                    Assert.Equal(3, Pages(peer, 2).Split({"0083,"}, StringSplitOptions.None).Length)
                    Assert.All(cal, Sub(s) Assert.True(ScheduledEvent.DB.GetOneByPk(s.PrimaryKey).IsCompleted))
                    ' Single also requires that the calendar pages left no CurrentMessages row
                    ' under machine 8301.
                    sb.Cycle("8301,CE," & vbCr)
                    Assert.Single(SavedCalls(8301))
                End Using
            Finally
                ' Runs even when an assertion fails, so the output connection and the listener's
                ' port are released.
                sb.CloseOutputs()
                pagerPeer.Stop()
            End Try
        End Sub

        <Fact>
        Public Sub TwoCashTraxAmlAlertFramesBecomeTwoCalls()
            Dim pagerPeer As New TcpListener(IPAddress.Loopback, 0)
            pagerPeer.Start()
            Dim incon = SaveSite(8401, "AM", CType(pagerPeer.LocalEndpoint, IPEndPoint).Port,
                Function(eg, z) {Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Cycle AML", .Identifier = "10001", .EventType = NMApp.service.EventTypes.Server, .EscalationGroup_Parent = eg})})
            ' The CashTrax frames arrive on their own connection, so the service needs no InputPk
            ' here.
            Dim trax = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "cycle trax", .ConnectionType = ConnectionType.CashTraxInterface, .IPAddress = "127.0.0.1",
                .ListeningPort = TestSockSettings.FreePort()})
            Dim sb As New ServiceAfterLicence
            sb.InitAfterLicence()
            ' Frames read by this source are handed to sb, not to Cycle, so the test polls the
            ' database with WaitFor.
            Dim src = ServiceBase.MsgConnectionSourceHandler.GetnewConnection(trax, sb)
            Assert.True(src.Open())
            Try
                Using c As New TcpClient("127.0.0.1", trax.ListeningPort)
                    For i = 1 To 2
                        ' One frame: the type byte (AML alert, 3), the alert's JSON, ETX.
                        Dim b = Encoding.ASCII.GetBytes(ChrW(3) & "{""MachineId"":""8401"",""AlertSeverity"":""Caution"",""AML_Message_Id"":" & i & "}" & ChrW(3))
                        ' The loop waits for the count to reach i before writing the next frame,
                        ' so each frame is checked as a new call.
                        c.GetStream().Write(b, 0, b.Length)
                        ' Copies the loop variable so the lambda reads this pass's value.
                        Dim n = i
                        Assert.True(WaitFor(Function() SavedCalls(8401).Count = n))
                    Next
                End Using
            Finally
                ' The source is closed before the outputs and the listener.
                src.Close()
                sb.CloseOutputs()
                pagerPeer.Stop()
            End Try
        End Sub

        <Fact>
        Public Sub CallOnAnEventWithNoEscalationGroupLeavesTheCycleToPageALaterCall()
            Dim pagerPeer As New TcpListener(IPAddress.Loopback, 0)
            pagerPeer.Start()
            Dim noGroup As NotifyEvent = Nothing
            Dim incon = SaveSite(8501, "EG", CType(pagerPeer.LocalEndpoint, IPEndPoint).Port,
                Function(eg, z)
                    ' This event has no EscalationGroup_Parent.
                    noGroup = Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Cycle no group", .Identifier = "NG", .EventType = NMApp.service.EventTypes.Server})
                    Return {noGroup}
                End Function)
            Dim sb As New ServiceAfterLicence With {.InputPk = incon.PrimaryKey}
            sb.InitAfterLicence()
            Try
                Using peer = pagerPeer.AcceptTcpClient()
                    sb.Cycle("8501,NG," & vbCr)
                    ' The service gives the call a group named "Unknown Escalation" rather than
                    ' dropping it.
                    Assert.Equal("Unknown Escalation", sb.MsgHandler.GetCurrentList().Single(Function(m) m.Machine_ID = 8501).EscalationGroup_Parent.GroupName)
                    sb.Cycle("8501,EG," & vbCr)
                    ' Both messages remain saved calls.
                    Assert.Equal(2, SavedCalls(8501).Count)
                    ' Two parts means exactly one page was read before reading stopped.
                    Assert.Equal(2, Pages(peer, 1).Split({"0083,"}, StringSplitOptions.None).Length)
                End Using
            Finally
                sb.CloseOutputs()
                pagerPeer.Stop()
            End Try
        End Sub

        ''' <summary>
        ''' Counts HandleAlarm calls, so the test can check how many times the sensor raised an
        ''' alarm.
        ''' </summary>
        Private Class AlarmCount
            Implements NewSensors.AnsLogic.IAlarmHandler
            Public Count As Integer
            Public Sub HandleAlarm(ainfo As AnaSensor.AlertInfo, dtnow As Date) Implements NewSensors.AnsLogic.IAlarmHandler.HandleAlarm
                Count += 1
            End Sub
        End Class

        <Fact>
        Public Sub ASensorThatStaysHighAfterItsDelayAlertsOnce()
            Dim rec As New AlarmCount
            ' Starts at 50, inside the 20 to 80 band.
            Dim ans As New NewSensors.AnsLogic With {.SensorName = "cycle tank", .HighAlarm = 80, .LowAlarm = 20, .DeadZone = 5, .CurrentLevel = 50, .BatteryLevel = 50, .AlarmHandler = rec}
            ' Saved through the AnaSensor table, with AnsLogic passed as an AnaSensor.
            Saved(Of AnaSensor)(AnaSensor.DB, ans)
            For h = 1 To 2
                ' Reading 90 is above HighAlarm 80. It is given one hour on and then two hours on,
                ' and only one alarm is expected across both updates.
                ans.UpdateCurrentValues(New NewSensors.AnsLogic With {.HighAlarm = 80, .LowAlarm = 20, .DeadZone = 5, .CurrentLevel = 90, .BatteryLevel = 50}, Now.AddHours(h))
            Next
            Assert.Equal(1, rec.Count)
        End Sub

    End Class
End Namespace
