Imports System.Net
Imports System.Net.Sockets
Imports DAL.OBJ
Imports NMApp
Imports ServiceFuncs
Imports Xunit

Namespace ServiceFuncsTests

    ''' <summary>
    ''' A pager transmitter whose codes are saved in the back office's pager connection editor: the
    ''' service's escalation pages the zone's attendant through it, and the line carries those codes.
    ''' </summary>
    <Collection("DAL database")>
    Public Class PagerCodesServiceTests
        Inherits SelbeNorTests.ScreenTestBase

        ''' <summary>
        ''' The pager transmitter is a TCP listener on a free loopback port, and the pager
        ''' connection record is a client of it, so the service connects to it while starting.
        ''' </summary>
        <Fact>
        Public Sub EscalationPageGoesOutWithTheCodesSavedInThePagerConnectionEditor()
            ' Clears other tests' output connections so the service's target list holds only this
            ' pager connection.
            ServiceConnectionTests.RemoveOtherOutputs()
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "coded pager tx", .Target = ConnectionTargets.Pager, .ConnectionType = ConnectionType.IP_Connection_Client,
                .IPAddress = "127.0.0.1", .RemotePort = CType(l.LocalEndpoint, IPEndPoint).Port, .Enabled = True, .CPSetting_Parent = Saved(CPSetting.DB, New CPSetting)})
            ' SaveCodesInPagerEditor returns the pager setting it saved, or Nothing, and the
            ' Finally block deletes that setting when there is one.
            Dim ps = SaveCodesInPagerEditor(c)

            ' A machine in a zone whose event escalates to the zone's attendants of a group; one signs in with a pager.
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Coded zone", .ZoneNumber = 84, .Venue_Parent = Saved(Venue.DB, New Venue With {.DisplayName = "Coded venue"})})
            Saved(NMMachine.DB, New NMMachine With {.MachineIdentifier = "8401", .Machine_ID = 8401, .Zone_Parent = z})
            Dim ug = Saved(UserGroup.DB, New UserGroup With {.DisplayName = "Coded hosts"})
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Coded steps"})
            Saved(Escalation.DB, New Escalation With {.EscalationGroup_Parent = eg, .EscalationLevel = 0, .UserGroup_Parent = ug,
                .EscalationType = EscalationType.Same_Zone, .UserTargetType = UserTargetType.Attendant})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Coded service", .Identifier = "CP", .EventType = NMApp.service.EventTypes.Server, .EscalationGroup_Parent = eg})
            Dim incon = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "coded input", .ConnectionType = ConnectionType.IP_Connection_Server})
            ' The input is split on commas into three parts. "8401,CP," followed by vbCr gives
            ' "8401", "CP" and the trailing carriage return, so part 0 is the machine id and part
            ' 1 the event identifier, matching the machine and NotifyEvent saved above.
            Dim root As New MapItem("coded input") With {.NMConnection_Parent = incon, .DelimitedFixed = NMApp.MessageParts.MSGStructure.Delimited,
                .Delimiter = NMApp.MessageParts.Delimiters.Comma, .Expectedlength = 3}
            root.AddItem("machine", 0, -1, NMApp.MessageParts.MessagePartNames.MachineId)
            root.AddItem("event", 1, -1, NMApp.MessageParts.MessagePartNames.NotificationType)
            root.Save()
            ' This is the pager the page goes to, and its address 0084 is what the transmitter's
            ' line must start with.
            Dim sd = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "coded pager", .DeviceAddress = "0084", .DeviceType = DeviceTypes.Pager, .NMConnection_Parent = c})
            Dim u = Saved(NMUser.DB, New NMUser With {.Name = "codedann"})
            Saved(NMUserUGroup.DB, New NMUserUGroup With {.NMUser_Parent = u, .UserGroup_Parent = ug})
            ' Signs the user in, pending, with this pager, zone and event, so the Same_Zone
            ' attendant step of the escalation reaches this user's device.
            NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(u, New UserAvailUpdate With {.Devices = CStr(sd.PrimaryKey),
                .Zones = CStr(z.PrimaryKey), .NotifyEvents = CStr(ne.PrimaryKey)}, "")

            Dim sb As New ServiceMessageFlowTests.ServiceAfterLicence
            sb.InitAfterLicence()
            Try
                ' Blocks until the service's pager output has connected to the listener.
                Using peer = l.AcceptTcpClient()
                    ' The message goes through the same queue the service's sources feed. It is
                    ' tagged with the input connection's key, so the map above is used to split
                    ' it.
                    Dim que As New ServiceBase.PKStringDRQue
                    que.AddMessage("8401,CP," & vbCr, incon.PrimaryKey)
                    Dim lst As New List(Of ServiceBase.PKStringDRQue.PKStringDR)
                    que.GetMessages(lst, 10)
                    ' The first cycle handles the message, and a second cycle with an empty list
                    ' gives the service another pass before the line is read.
                    sb.Cycle(lst)
                    sb.Cycle(New List(Of ServiceBase.PKStringDRQue.PKStringDR))
                    ' A 5-second read timeout makes a missing page fail the test instead of
                    ' hanging it.
                    peer.ReceiveTimeout = 5000
                    Dim buf(255) As Byte
                    ' Only the start of the line is checked: the device address, followed by the
                    ' fields the saved codes produce.
                    Assert.StartsWith("0084,2,2,1,0,", Text.Encoding.ASCII.GetString(buf, 0, peer.GetStream().Read(buf, 0, buf.Length)))
                End Using
            Finally
                ' Cleanup runs whether or not the page arrived: outputs are closed, the listener
                ' is stopped, and the pager setting and the current messages for machine 8401 are
                ' removed.
                sb.CloseOutputs()
                l.Stop()
                If ps IsNot Nothing Then PagerConSetting.DB.Delete(ps)
                Exec("DELETE FROM CurrentMessages WHERE Machine_ID = 8401")
            End Try
        End Sub

    End Class

End Namespace
