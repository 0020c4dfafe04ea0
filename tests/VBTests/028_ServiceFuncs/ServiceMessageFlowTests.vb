Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports DAL.OBJ
Imports NMApp
Imports NMLogic.LogicServiceFuncs
Imports ServiceFuncs
Imports Xunit

Namespace ServiceFuncsTests

    ''' <summary>
    ''' The service's main job, begun behind the licence check (no licence here, so Init throws
    ''' before these steps): Init's steps after the check, then the worker cycle's steps, against the
    ''' SQL Server stand-in with a TCP peer as the input and a 127.0.0.1 listener as the pager.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ServiceMessageFlowTests
        Inherits DALTests.SavedRowsRemoved
        ''' <summary>
        ''' Fixture with the shared database's port. SavedCalls builds its connection from it, and
        ''' SignedInAttendantTests passes its own fixture to this constructor so it can reuse
        ''' SaveSiteAndInput.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture
        ''' <summary>
        ''' xUnit supplies the collection's fixture through this constructor. The Collection
        ''' attribute also keeps these tests from running alongside others that use the same
        ''' database.
        ''' </summary>
        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        ''' <summary> ServiceBase with the steps Init and WorkerFunction run after the licence check. </summary>
        Friend Class ServiceAfterLicence
            Inherits ServiceBase
            ''' <summary>
            ''' Order kept: Writer goes to the decoder and the message handler first, then users are
            ''' loaded with Refresh(True) before the target finder's Init. The decoder's maps are
            ''' refreshed after MsgHandler.Init, and the outputs are opened last with OpenAll, so a
            ''' pager peer's AcceptTcpClient can only return after this call.
            ''' </summary>
            Public Sub InitAfterLicence()
                _MessageDecoder.Init(Writer)
                MsgHandler.Writer = Writer
                UsersHandler.onstartup()
                UsersHandler.Refresh(True)
                _NCTargetFinder.Init(Writer)
                MsgHandler.Init()
                _MessageDecoder.Refresh()
                _NCTargetFinder.OpenAll()
            End Sub
            ''' <summary>
            ''' One worker pass. Messages in lst are handled first, then message updates saved in
            ''' the database, then the sign-in steps, scheduled events, the current list, and
            ''' heartbeats timed by Now. Tests pass an empty list to act only on rows saved between
            ''' passes.
            ''' </summary>
            Public Sub Cycle(lst As List(Of ServiceBase.PKStringDRQue.PKStringDR))
                MsgHandler.HandleNewStringMessages(lst)
                MsgHandler.HandlemessageUdates()
                UsersHandler.AddUsersAvailable(False)
                UsersHandler.UpdateFromLoginstatus()
                UsersHandler.HandleOnMainThread()
                UsersHandler.StatusChangeH.HandleLogOuts()
                MsgHandler.CreateScheduledEventsandAlerts()
                MsgHandler.UpdateCurrentMessages2()
                _NCTargetFinder.SendAllHeartBeatsIfTimeUP(Now)
                _NCTargetFinder.HandleExtraStuffonMainThread()
            End Sub
            ''' <summary>
            ''' Closes the connections OpenAll opened. Every test calls it in Finally, so outputs
            ''' don't outlive a failed assertion.
            ''' </summary>
            Public Sub CloseOutputs()
                _NCTargetFinder.CloseAll()
            End Sub
        End Class

        ''' <summary> Queues what the input hands the service, as ServiceBase.AddMessage does. </summary>
        Private Class InputQueue
            Implements IServiceFunctions
            ''' <summary>
            ''' Tests drain this with GetMessages into the list that Cycle takes. Each message is
            ''' keyed by the primary key of the source's parent NMConnection, which is the
            ''' connection whose map decodes it.
            ''' </summary>
            Public ReadOnly Que As New ServiceBase.PKStringDRQue
            ''' <summary>
            ''' Queues the strings in list order, all under the same connection key.
            ''' </summary>
            Public Sub AddMessages(lst As List(Of String), con As IMessageSourceCon) Implements IServiceFunctions.AddMessages
                For Each m In lst
                    Que.AddMessage(m, con.NM_Connection_Parent.PrimaryKey)
                Next
            End Sub
            Public Sub AddMessage(msg As String, con As IMessageSourceCon) Implements IServiceFunctions.AddMessage
                Que.AddMessage(msg, con.NM_Connection_Parent.PrimaryKey)
            End Sub
            ''' <summary>
            ''' Data rows, list changes, startup and file progress are ignored here; only string
            ''' messages reach the queue.
            ''' </summary>
            Public Sub AddDataRow(dr As DataRow, con As IMessageSourceCon) Implements IServiceFunctions.AddDataRow
            End Sub
            Public Property Filter As IFilter Implements IServiceFunctions.Filter
            Public Sub OnListChange() Implements IServiceFunctions.OnListChange
            End Sub
            Public Sub StartupComplete() Implements IServiceFunctions.StartupComplete
            End Sub
            Public Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long) Implements IServiceFunctions.AfterFileDataReceived
            End Sub
        End Class

        ''' <summary> The saved calls of a machine: key, zone and event, read from the stand-in's table. </summary>
        Private Function SavedCalls(machine As Integer) As List(Of Tuple(Of Long, Integer, Integer))
            ' Reads CurrentMessages directly through SqlClient, so assertions see what was saved
            ' rather than the service's in-memory list. Gives one tuple per row for the machine,
            ' or an empty list when it has none.
            Dim res As New List(Of Tuple(Of Long, Integer, Integer))
            Using sc As New SqlClient.SqlConnection("Server=127.0.0.1," & _db.Port & ";Database=SelbeNor;User Id=sa;Password=sa")
                sc.Open()
                Dim cmd As New SqlClient.SqlCommand("SELECT CurrentMessage_ID, Zone_ID, NotifyEvent_ID FROM CurrentMessages WHERE Machine_ID = @m", sc)
                cmd.Parameters.AddWithValue("@m", machine)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        res.Add(Tuple.Create(CLng(r(0)), CInt(r(1)), CInt(r(2))))
                    End While
                End Using
            End Using
            Return res
        End Function

        ''' <summary>
        ''' Polls cond every 50 ms until it is true or secs have passed. On timeout it returns
        ''' without error, so the assertion that follows reports the failure.
        ''' </summary>
        Private Shared Sub WaitFor(cond As Func(Of Boolean), Optional secs As Integer = 10)
            Dim until = Now.AddSeconds(secs)
            While Not cond() AndAlso Now < until
                Threading.Thread.Sleep(50)
            End While
        End Sub

        ''' <summary>
        ''' A machine in a zone, an event whose escalation goes to the zone's attendants of a group, and
        ''' the input: a TCP server source whose map reads "machine,event," (the splitter keeps the end character).
        ''' </summary>
        Friend Function SaveSiteAndInput(machine As Integer, ident As String, ByRef z As Zone, ByRef ne As NotifyEvent, ByRef ug As UserGroup) As NMConnection
            ' Saves the chain venue, zone, machine, user group, escalation group, escalation and
            ' event. Display names carry ident, and each test passes its own machine number and
            ' ident, so rows from different tests stay apart.
            Dim v = Saved(Venue.DB, New Venue With {.DisplayName = "Flow venue " & ident})
            z = Saved(Zone.DB, New Zone With {.DisplayName = "Flow zone " & ident, .ZoneNumber = 81, .Venue_Parent = v})
            Saved(NMMachine.DB, New NMMachine With {.MachineIdentifier = CStr(machine), .Machine_ID = machine, .Zone_Parent = z})
            ug = Saved(UserGroup.DB, New UserGroup With {.DisplayName = "Flow hosts " & ident})
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Flow steps " & ident})
            ' The single escalation, at level 0, targets attendants of ug with the Same_Zone type,
            ' so a call is paged to the group's attendants signed in to the machine's zone.
            Saved(Escalation.DB, New Escalation With {.EscalationGroup_Parent = eg, .EscalationLevel = 0, .UserGroup_Parent = ug,
                .EscalationType = EscalationType.Same_Zone, .UserTargetType = UserTargetType.Attendant})
            ' Identifier is ident, and a message's second field must equal it: "FS" in "8101,FS,".
            ne = Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Flow service " & ident, .Identifier = ident, .EventType = NMApp.service.EventTypes.Server, .EscalationGroup_Parent = eg})

            ' Binds port 0 to get a free loopback port, reads it, then releases it, so the
            ' service's server connection can listen there when the source opens.
            Dim probe As New TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            Dim inport = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
            Dim incon As New NMConnection With {.DeviceName = "flow input " & ident, .ConnectionType = ConnectionType.IP_Connection_Server, .IPAddress = "127.0.0.1", .ListeningPort = inport}
            ' Ends a message at ASCII 13, a carriage return, which is why every test message ends
            ' with vbCr.
            incon.Splitter_Parent = New Splitter With {.SplitterType = Splitters.End_Char_Splitter, .SingleEndChar = True, .EndCharAscValue = 13}
            Saved(NMConnection.DB, incon)
            ' Comma-delimited with three expected fields. "8101,FS," plus CR splits into "8101",
            ' "FS" and the kept end character, which is three parts.
            Dim root As New MapItem("flow input " & ident) With {.NMConnection_Parent = incon, .DelimitedFixed = NMApp.MessageParts.MSGStructure.Delimited,
                .Delimiter = NMApp.MessageParts.Delimiters.Comma, .Expectedlength = 3}
            ' Field 0 gives the machine id and field 1 gives the event identifier matched against
            ' NotifyEvent.Identifier.
            root.AddItem("machine", 0, -1, NMApp.MessageParts.MessagePartNames.MachineId)
            root.AddItem("event", 1, -1, NMApp.MessageParts.MessagePartNames.NotificationType)
            root.Save()
            Return incon
        End Function

        <Fact>
        Public Sub TcpMessageBecomesASavedCallPagedToTheZonesAttendantThenClosed()
            ' Run first, before this test saves its own input and pager output.
            ServiceConnectionTests.RemoveOtherOutputs()
            Dim z As Zone = Nothing, ne As NotifyEvent = Nothing, ug As UserGroup = Nothing
            Dim incon = SaveSiteAndInput(8101, "FS", z, ne, ug)
            Dim inport = incon.ListeningPort

            ' The output: a pager transmitter on a 127.0.0.1 listener, and the attendant's pager.
            Dim pagerPeer As New TcpListener(IPAddress.Loopback, 0)
            pagerPeer.Start()
            Dim outcon As New NMConnection With {.DeviceName = "flow pager tx", .Target = ConnectionTargets.Pager, .ConnectionType = ConnectionType.IP_Connection_Client,
                .IPAddress = "127.0.0.1", .RemotePort = CType(pagerPeer.LocalEndpoint, IPEndPoint).Port, .Enabled = True}
            Saved(NMConnection.DB, outcon)
            ' "0081" is the pager's address, and the page read later must begin with "0081,".
            Dim sd As New ServiceDevice With {.DeviceName = "flow pager", .DeviceAddress = "0081", .DeviceType = DeviceTypes.Pager, .NMConnection_Parent = outcon}
            Saved(ServiceDevice.DB, sd)
            Dim u As New NMUser With {.Name = "flowann"}
            Saved(NMUser.DB, u)
            Saved(NMUserUGroup.DB, New NMUserUGroup With {.NMUser_Parent = u, .UserGroup_Parent = ug})
            ' The attendant signs in to the zone and event with the pager, as the client's login wizard does.
            Dim serr = ""
            ' Only saves a pending sign-in with the pager, the zone and the event. The service
            ' acts on it in its user steps: at startup, and in each Cycle after the new messages
            ' are handled.
            NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(u, New UserAvailUpdate With {.Devices = CStr(sd.PrimaryKey),
                .Zones = CStr(z.PrimaryKey), .NotifyEvents = CStr(ne.PrimaryKey)}, serr)

            Dim sb As New ServiceAfterLicence
            Dim input As New InputQueue
            ' Builds the source for incon's type, here a TCP server. ServiceFuncs is set before
            ' Open so that anything received goes into input.
            Dim src = ServiceBase.MsgConnectionSourceHandler.GetnewConnection(incon)
            src.ServiceFuncs = input
            ' Opening starts the listener on inport, which must happen before the TcpClient below
            ' connects.
            Assert.True(src.Open())
            sb.InitAfterLicence()
            Try
                ' Blocks until the pager output connects, which happens in OpenAll during
                ' InitAfterLicence.
                Using peer = pagerPeer.AcceptTcpClient()
                    Using c As New TcpClient("127.0.0.1", inport)
                        ' Machine 8101, event identifier FS, and the carriage return the splitter
                        ' waits for.
                        Dim b = Encoding.ASCII.GetBytes("8101,FS," & vbCr)
                        c.GetStream().Write(b, 0, b.Length)
                        ' The wait sits inside the Using block so the client stays connected until
                        ' the message is queued.
                        WaitFor(Function() input.Que.Count >= 1)
                    End Using
                    Dim lst As New List(Of ServiceBase.PKStringDRQue.PKStringDR)
                    ' Moves up to 10 queued messages into lst, so the cycle below takes the one
                    ' just sent.
                    input.Que.GetMessages(lst, 10)
                    sb.Cycle(lst)
                    ' A second, empty pass runs the user and output steps again after the message
                    ' was handled in the first. The assertions wait for both passes.
                    sb.Cycle(New List(Of ServiceBase.PKStringDRQue.PKStringDR))

                    Dim saved = SavedCalls(8101)
                    ' Compares only zone and event; the call's key is kept for closing it below.
                    Assert.Equal({Tuple.Create(CInt(z.PrimaryKey), CInt(ne.PrimaryKey))}, saved.Select(Function(r) Tuple.Create(r.Item2, r.Item3)).ToArray())

                    ' Makes Read fail after 5 seconds instead of blocking forever if no page was
                    ' sent.
                    peer.ReceiveTimeout = 5000
                    Dim buf(255) As Byte
                    Dim n = peer.GetStream().Read(buf, 0, buf.Length)
                    Assert.StartsWith("0081,", Encoding.ASCII.GetString(buf, 0, n))

                    ' Back-office closes the call; the next cycle takes it off the live list.
                    CMRemove.DB.SaveObject(New CMRemove With {.CurrentMessage_Parent = New CurrentMessage With {.PrimaryKey = saved(0).Item1}})
                    sb.Cycle(New List(Of ServiceBase.PKStringDRQue.PKStringDR))
                    Assert.DoesNotContain(sb.MsgHandler.GetCurrentList(), Function(m) m.Machine_ID = 8101)
                    Assert.Empty(SavedCalls(8101))
                End Using
            Finally
                ' Closes the source, the outputs and the listener even when an assertion fails, so
                ' no port or connection is left open.
                src.Close()
                sb.CloseOutputs()
                pagerPeer.Stop()
            End Try
        End Sub

        <Fact>
        Public Sub HandsetCloseReplyInMobileAppMessageClosesTheCall()
            ' Has no socket input. The message is queued directly, under the key a source would
            ' use.
            ServiceConnectionTests.RemoveOtherOutputs()
            Dim z As Zone = Nothing, ne As NotifyEvent = Nothing, ug As UserGroup = Nothing
            Dim incon = SaveSiteAndInput(8201, "MC", z, ne, ug)
            Dim sb As New ServiceAfterLicence
            sb.InitAfterLicence()
            Try
                Dim que As New ServiceBase.PKStringDRQue
                ' incon's own key, the same value InputQueue takes from
                ' con.NM_Connection_Parent.PrimaryKey.
                que.AddMessage("8201,MC," & vbCr, incon.PrimaryKey)
                Dim lst As New List(Of ServiceBase.PKStringDRQue.PKStringDR)
                que.GetMessages(lst, 10)
                sb.Cycle(lst)
                Dim calls = SavedCalls(8201)
                ' Exactly one call, whose key links the handset's answer below.
                Assert.Single(calls)
                ' The push API writes the handset's answer to the call's message row; the service acts on it once.
                Dim mam = Saved(MobileAppMessage.DB, New MobileAppMessage With {.CurrentMessage_ID = calls(0).Item1, .Status = NMApp.MobileApp.AppStatusTypes.CloseCall, .Message = "closed on phone"})
                sb.Cycle(New List(Of ServiceBase.PKStringDRQue.PKStringDR))
                Assert.DoesNotContain(sb.MsgHandler.GetCurrentList(), Function(m) m.Machine_ID = 8201)
                Assert.Empty(SavedCalls(8201))
                ' Looks for this row by key among unresponded CloseCall messages. Finding none
                ' shows the service marked it answered, not just that the call is gone.
                Assert.Empty(MobileAppMessage.DB.GetUnrepondedByMessageType(NMApp.MobileApp.AppStatusTypes.CloseCall).Where(Function(m) m.PrimaryKey = mam.PrimaryKey))
            Finally
                sb.CloseOutputs()
            End Try
        End Sub
        <Fact>
        Public Sub ManualCallWithNoAttendantAfterOneWithAnAttendantGetsNoAttendant()
            ' Two machines in one zone share an event. One call names the attendant and the next
            ' names no one.
            ServiceConnectionTests.RemoveOtherOutputs()
            Dim z As Zone = Nothing, ne As NotifyEvent = Nothing, ug As UserGroup = Nothing
            SaveSiteAndInput(8401, "MU", z, ne, ug)
            ' The machine SaveSiteAndInput saved. m2 goes into the same zone.
            Dim m1 = NMMachine.DB.Getall().Single(Function(m) m.Machine_ID = 8401)
            Dim m2 = Saved(NMMachine.DB, New NMMachine With {.MachineIdentifier = "8402", .Machine_ID = 8402, .Zone_Parent = z})
            Dim u = Saved(NMUser.DB, New NMUser With {.Name = "manualann"})
            Dim serr = ""
            ' Empty Devices: the attendant signs in to the zone and event with no device.
            NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(u, New UserAvailUpdate With {.Devices = "",
                .Zones = CStr(z.PrimaryKey), .NotifyEvents = CStr(ne.PrimaryKey)}, serr)
            Dim sb As New ServiceAfterLicence
            sb.InitAfterLicence()
            Try
                ' An empty pass before the updates are saved, so the pending sign-in has been
                ' through the user steps when GetUAFromNM looks up the attendant's row below.
                sb.Cycle(New List(Of ServiceBase.PKStringDRQue.PKStringDR))
                ' A client asks for a call by this attendant, then a call with no attendant chosen.
                Saved(CurMessageUpdate.DB, New CurMessageUpdate With {.CMUpdateType = NMApp.Messaging.CurrentMessageUpdateType.NormalMessage,
                    .NotifyEvent_Parent = ne, .NMMachine_Parent = m1, .UserAvailable_Parent = UserAvailable.DB.GetUAFromNM(u)})
                Saved(CurMessageUpdate.DB, New CurMessageUpdate With {.CMUpdateType = NMApp.Messaging.CurrentMessageUpdateType.NormalMessage,
                    .NotifyEvent_Parent = ne, .NMMachine_Parent = m2})
                Threading.Thread.Sleep(2100)
                sb.Cycle(New List(Of ServiceBase.PKStringDRQue.PKStringDR))
                Dim live = sb.MsgHandler.GetCurrentList()
                ' The first call keeps its attendant. The second call's Manual_User stays Nothing,
                ' so the attendant from the first update does not carry over.
                Assert.NotNull(live.Single(Function(c) c.Machine_ID = 8401).Manual_User)
                Assert.Null(live.Single(Function(c) c.Machine_ID = 8402).Manual_User)
            Finally
                sb.CloseOutputs()
            End Try
        End Sub

        ''' <summary>
        ''' Tests NMGLogic on its own, with no database. A call matches only when its machine is in
        ''' NMGMachine_List and its event's key is listed in NotifyEventPKs, which is "71" here.
        ''' </summary>
        <Fact>
        Public Sub CancelRuleGroupTakesOnlyCallsOfItsOwnEventsOnItsMachines()
            ' The rule cancels event 71 on the group's machine 8301; a call of event 72 on that machine is not its call.
            Dim grp As New Overides.NMGLogic With {.CMCancel_Parent = New CMCancel With {.NotifyEventPKs = "71"},
                .NMGMachine_List = New List(Of NMGMachine) From {New NMGMachine With {.MachineId = 8301}}}
            Assert.False(grp.ContainsEventandMachine(New CurrentMessage With {.Machine_ID = 8301, .NotifyEvent_Parent = New NotifyEvent With {.PrimaryKey = 72}}))
            Assert.True(grp.ContainsEventandMachine(New CurrentMessage With {.Machine_ID = 8301, .NotifyEvent_Parent = New NotifyEvent With {.PrimaryKey = 71}}))
        End Sub
    End Class
End Namespace
