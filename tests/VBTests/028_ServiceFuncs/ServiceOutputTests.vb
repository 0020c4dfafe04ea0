Imports System.IO
Imports System.Net
Imports System.Text
Imports DAL.OBJ
Imports NMApp
Imports NMLogic.LogicServiceFuncs
Imports Xunit

Namespace ServiceFuncsTests

    ''' <summary>
    ''' The service's remaining outputs, each through the service's own path to a peer on 127.0.0.1,
    ''' against the SQL Server stand-in. The rows a test saves are deleted after it.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ServiceOutputTests
        Inherits DALTests.SavedRowsRemoved

        ''' <summary>
        ''' Fixture port, used to point the service at the SMTP peer and to delete the rows the
        ''' diagnostics leave.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        ''' <summary>
        ''' Polls every 50 ms until cond holds or secs pass, then returns either way. The assertion
        ''' after it reports a timeout.
        ''' </summary>
        Private Shared Sub WaitFor(cond As Func(Of Boolean), Optional secs As Integer = 10)
            Dim until = Now.AddSeconds(secs)
            While Not cond() AndAlso Now < until
                Threading.Thread.Sleep(50)
            End While
        End Sub

        <Fact>
        Public Sub OpenCallPrintsItsTicketThroughTheServicesPrinterWhenItsCategoryPrintsAlways()
            ' A loopback printer peer that records the bytes of each ticket it receives. Disposing
            ' it at the end of Using stops it.
            Using peer As New EscPosPrinter.PrinterPeer
                Dim con As New NMConnection With {.DeviceName = "svc printer", .Target = ConnectionTargets.Printer, .IPAddress = "127.0.0.1", .RemotePort = peer.Port}
                Saved(NMConnection.DB, con)
                ' The printer settings are attached to the connection as its child and saved, so
                ' loading the printers finds them on this connection.
                Dim pp As New ProdPrinter With {.OutputType = NMApp.Product.Printing.OutPutTypes.Printer, .PrinterName = "bar"}
                con.ProdPrinter_Child = pp
                Saved(ProdPrinter.DB, pp)
                ' PrintTiming Always on the product's category. Category, product and call are
                ' built in memory only, linked product to category to printer connection.
                Dim cat As New ProdCategory With {.CategoryName = "Drinks", .NMConnection_Parent = con, .PrintTiming = NMApp.Product.Printing.PrintTiming.Always}
                ' The event's escalation group has an empty escalation list, so the ticket is the
                ' only output the test expects from SpawnEscalations.
                Dim cm As New CurrentMessage With {.Product_Parent = New Product With {.ProductName = "Long black", .ProdCategory_Parent = cat},
                    .MemberName = "Cy Park", .Time_Received = Now,
                    .NotifyEvent_Parent = New NotifyEvent With {.EscalationGroup_Parent = New EscalationGroup With {.Escalation_List = New List(Of Escalation)}}}
                ' The service loads and starts the printers (Init, ConnectFunctions), then each cycle
                ' spawns the open calls' escalations through its message handler.
                Dim sb As New ServiceFuncs.ServiceBase
                ' DirectPrinter.Inst is one shared instance. It is loaded and started before the
                ' call is spawned, and closed in Finally even when an assertion fails.
                NMLogic.Products.DirectPrinter.Inst.InitRefresh(Nothing)
                NMLogic.Products.DirectPrinter.Inst.Start()
                Try
                    ' The call reaches the service's handler through IMH before it is spawned.
                    cm.IMH = sb.MsgHandler
                    cm.SpawnEscalations()
                    ' Waits up to 15 seconds, since the ticket reaches the peer over the network
                    ' after SpawnEscalations returns.
                    WaitFor(Function() peer.Tickets.Count > 0, 15)
                    Assert.Single(peer.Tickets)
                    Dim t = Encoding.ASCII.GetString(peer.Tickets(0))
                    Assert.Contains("Cy Park", t)
                    Assert.Contains("Long black", t)
                    ' Printed once: the next cycle leaves it.
                    cm.SpawnEscalations()
                    ' Gives a second ticket half a second to arrive before the count is checked
                    ' again.
                    Threading.Thread.Sleep(500)
                    Assert.Single(peer.Tickets)
                Finally
                    NMLogic.Products.DirectPrinter.Inst.Close()
                End Try
            End Using
        End Sub

        ''' <summary> Answers 200 to every request on 127.0.0.1:port and records "METHOD path body". </summary>
        Private Shared Function ServeAll(port As Integer, got As Concurrent.ConcurrentQueue(Of String)) As HttpListener
            ' HttpListener prefixes must end in "/". This one takes every path on the port.
            Dim http As New HttpListener
            http.Prefixes.Add("http://127.0.0.1:" & port & "/")
            http.Start()
            ' Serves on a thread-pool task so the caller goes on. The caller holds the returned
            ' listener in a Using block, whose disposal ends the loop.
            Threading.Tasks.Task.Run(
                Sub()
                    While http.IsListening
                        Try
                            ' Blocks until the next request. The whole body is read and recorded
                            ' before the 200 reply.
                            Dim ctx = http.GetContext()
                            Using sr As New StreamReader(ctx.Request.InputStream)
                                got.Enqueue(ctx.Request.HttpMethod & " " & ctx.Request.Url.AbsolutePath & " " & sr.ReadToEnd())
                            End Using
                            ctx.Response.StatusCode = 200
                            ctx.Response.Close()
                        Catch ex As ObjectDisposedException
                            ' Closed: Mono's Close leaves IsListening true.
                            Exit While
                        Catch
                        End Try
                    End While
                End Sub)
            Return http
        End Function

        <Fact>
        Public Sub MobileAppDiagnosticsProbesThePushAndHeartbeatServersWithTheDevicesRoster()
            ' Separate free ports for the push and heartbeat servers, so the recorded requests of
            ' each can be told apart.
            Dim pushPort = TestSockSettings.FreePort(), hbPort = TestSockSettings.FreePort()
            Dim pushGot As New Concurrent.ConcurrentQueue(Of String), hbGot As New Concurrent.ConcurrentQueue(Of String)
            ' The token is 40 characters after its prefix. The heartbeat roster must carry it back
            ' unchanged.
            Dim token = "tok-" & New String("c"c, 40)
            Dim nmcon As New NMConnection With {.DeviceName = "diag push", .Target = ConnectionTargets.MobileApp, .IPAddress = "127.0.0.1",
                .MobileAppPushNotificationPort = pushPort, .MobileAppHeartbeatPort = hbPort, .HeartBeatSeconds = 30, .AppHeartbeatTimeOutSeconds = 180}
            Saved(NMConnection.DB, nmcon)
            Dim sd As New ServiceDevice With {.DeviceName = "diag phone", .DeviceType = DeviceTypes.MobileApp, .AppDeviceToken = token, .NMConnection_Parent = nmcon}
            Saved(ServiceDevice.DB, sd)
            Dim rep As ServiceFuncs.MobileDiagnostics.MobileDiagReport
            Using pushHttp = ServeAll(pushPort, pushGot), hbHttp = ServeAll(hbPort, hbGot)
                ' With WaitForReplySeconds at 0, the report does not wait for a handset's reply.
                ' Both listeners are up for the whole run and stopped right after it.
                rep = New ServiceFuncs.MobileDiagnostics.MobileAppDiagnostics().Run(nmcon, sd, New ServiceFuncs.MobileDiagnostics.MobileDiagOptions With {.WaitForReplySeconds = 0})
            End Using
            Using sc As New SqlClient.SqlConnection("Server=127.0.0.1," & _db.Port & ";Database=SelbeNor;User Id=sa;Password=sa")
                sc.Open()
                ' Rows the run writes to MobileAppMessages were not saved through Saved, so they
                ' are deleted here by the device's key.
                Dim cmd As New SqlClient.SqlCommand("DELETE FROM MobileAppMessages WHERE ServiceDevice_ID = @d", sc)
                cmd.Parameters.AddWithValue("@d", CInt(sd.PrimaryKey))
                cmd.ExecuteNonQuery()
            End Using
            ' Check results keyed by Id. A missing Id makes the lookup below throw.
            Dim status = rep.Checks.ToDictionary(Function(c) c.Id, Function(c) c.Status)
            ' The live test push is built by the service's own payload builder and accepted by the push API.
            Assert.Equal(ServiceFuncs.MobileDiagnostics.MobileCheckStatus.Pass, status("live.build"))
            Assert.Equal(ServiceFuncs.MobileDiagnostics.MobileCheckStatus.Pass, status("live.send"))
            Assert.Equal(ServiceFuncs.MobileDiagnostics.MobileCheckStatus.Pass, status("push.endpoint"))
            Assert.Equal(ServiceFuncs.MobileDiagnostics.MobileCheckStatus.Pass, status("hb.endpoint"))
            ' The push endpoint must have received a POST to this path with an empty JSON object
            ' as its body.
            Assert.Contains("POST /api/PushNotification/SendNotification {}", pushGot)
            ' Exactly one roster post reached the heartbeat server. Its JSON array starts at the
            ' first "[", after the method and path.
            Dim roster = hbGot.Single(Function(r) r.StartsWith("POST /api/PushNotification/PushMobileStatus "))
            Dim arr = Newtonsoft.Json.Linq.JArray.Parse(roster.Substring(roster.IndexOf("["c)))
            ' The roster holds a single entry, and it is this device with its key and token.
            Assert.Equal(CInt(sd.PrimaryKey), CInt(arr.Single()("serviceDeviceID")))
            Assert.Equal(token, CStr(arr.Single()("appDeviceToken")))
        End Sub

        ''' <summary> ServiceBase with the user and output steps its Init and worker cycle run after the licence check. </summary>
        Private Class ServiceUsersAndOutputs
            Inherits ServiceFuncs.ServiceBase
            ''' <summary>
            ''' Only the writer, user and target-finder steps. The decoder, MsgHandler.Init and
            ''' OpenAll of the message-flow class are not run here.
            ''' </summary>
            Public Sub InitAfterLicence()
                MsgHandler.Writer = Writer
                UsersHandler.onstartup()
                UsersHandler.Refresh(True)
                _NCTargetFinder.Init(Writer)
            End Sub
            ''' <summary>
            ''' Takes the clock as a parameter, so a test can pass a later time to reach the
            ''' heartbeat period without waiting.
            ''' </summary>
            Public Sub Cycle(dtnow As Date)
                UsersHandler.AddUsersAvailable(False)
                UsersHandler.UpdateFromLoginstatus()
                UsersHandler.HandleOnMainThread()
                _NCTargetFinder.SendAllHeartBeatsIfTimeUP(dtnow)
            End Sub
        End Class

        <Fact>
        Public Sub HeartbeatPostsTheSignedInAttendantsMobileDeviceToTheHeartbeatApi()
            ServiceConnectionTests.RemoveOtherOutputs()
            ' Only a heartbeat port is set on this connection.
            Dim hbPort = TestSockSettings.FreePort()
            Dim hbGot As New Concurrent.ConcurrentQueue(Of String)
            Dim token = "hb-" & New String("d"c, 40)
            ' HeartBeatSeconds is 30. A pass at Now posts nothing, and a pass at Now plus 31
            ' seconds posts the roster.
            Dim nmcon = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "hb push", .Target = ConnectionTargets.MobileApp, .IPAddress = "127.0.0.1",
                .MobileAppHeartbeatPort = hbPort, .HeartBeatSeconds = 30, .AppHeartbeatTimeOutSeconds = 180, .Enabled = True})
            Dim sd = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "hb phone", .DeviceType = DeviceTypes.MobileApp, .AppDeviceToken = token, .NMConnection_Parent = nmcon})
            Dim u = Saved(NMUser.DB, New NMUser With {.Name = "hbann"})
            ' Signed in with the phone in the mobile app's slot (5) of the device list.
            Dim serr = ""
            ' ",,,,," plus the key gives six comma-separated slots with the device in index 5 and
            ' the other slots empty.
            NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(u, New UserAvailUpdate With {.Devices = ",,,,," & sd.PrimaryKey}, serr)
            Dim sb As New ServiceUsersAndOutputs
            Using hbHttp = ServeAll(hbPort, hbGot)
                sb.InitAfterLicence()
                sb.Cycle(Now)
                ' Checked straight after the first pass; no heartbeat is due yet.
                Assert.Empty(hbGot)
                ' 31 seconds past the first pass, one second beyond the 30-second period.
                sb.Cycle(Now.AddSeconds(31))
                WaitFor(Function() hbGot.Count > 0)
            End Using
            Dim roster = hbGot.Single()
            Assert.StartsWith("POST /api/PushNotification/PushMobileStatus ", roster)
            Dim arr = Newtonsoft.Json.Linq.JArray.Parse(roster.Substring(roster.IndexOf("["c)))
            ' Other devices may be in the roster, so this device's entry is picked by its key.
            Dim mine = arr.Single(Function(d) CInt(d("serviceDeviceID")) = CInt(sd.PrimaryKey))
            Assert.Equal(token, CStr(mine("appDeviceToken")))
        End Sub

        <Fact>
        Public Sub Pop3MailWithADirectTargetIsForwardedBySmsOrEmail()
            ServiceConnectionTests.RemoveOtherOutputs()
            ' Mail headers, then the blank line that ends them; the mail body follows.
            Dim head = "From: bar@example.com" & vbCrLf & "Subject: page" & vbCrLf & vbCrLf
            ' Two mails: the first targets a phone number and the second an email address. The
            ' gateway's user, password and port number match the NeoGateSetting saved below.
            Using mailbox As New MailboxPeer(head & "|0400111222|Table 12 needs service|" & vbCrLf, head & "|duty@venue.example|Table 14 needs service|" & vbCrLf),
                  gateway As New SmsGateway.GatewayPeer("smsuser", "smspw", 2), smtp As New SmtpPeer
                ' Points the service's SMTP settings at the local SMTP peer.
                ServiceConnectionTests.UseSmtpPeer(_db, smtp.Port)
                Dim sms = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "pop sms", .Target = ConnectionTargets.SMS_Output, .IPAddress = "127.0.0.1",
                    .RemotePort = gateway.Port, .TimeOutMS = 3000, .RetryConnectwaitSecs = 1, .Enabled = True})
                Saved(NeoGateSetting.DB, New NeoGateSetting With {.NMConnection_Parent = sms, .UserId = "smsuser", .Password = "smspw", .SMSPortNo = 2})
                ' The mail source, and its map as the back office's POP3 mapping form saves it: "|target|text|" in the mail.
                Dim sett As New NMLogic.Emails.Pop3.Settings With {.Name = "pop forward", .HostNameIP = "127.0.0.1", .InPort = mailbox.Port, .Username = "alice", .Password = "secret"}
                Dim popcon = Saved(NMConnection.DB, sett.NMConnection)
                ' Pipe-delimited with four expected fields. "|0400111222|Table 12 needs service|"
                ' splits into an empty field, the number, the text and a trailing part, so index 1
                ' is the target and index 2 is the text.
                Dim root As New MapItem("pop forward") With {.NMConnection_Parent = popcon, .DelimitedFixed = MessageParts.MSGStructure.Delimited,
                    .Delimiter = MessageParts.Delimiters.Pipe, .Expectedlength = 4}
                root.AddItem("to", 1, -1, MessageParts.MessagePartNames.DirectTarget)
                root.AddItem("text", 2, -1, MessageParts.MessagePartNames.DirectMessage)
                root.Save()
                Dim serr = ""
                ' Writes out the POP3 mappings, including the one just saved. Any error text fails
                ' the test with that text.
                MsgDecoding.Pop3MappingSerialiser.Inst.Serialise(serr)
                Assert.True(String.IsNullOrEmpty(serr), serr)
                ' Init and ConnectFunctions: the outputs, the direct handler on the SMS output, then the mail source.
                Dim finder As New ServiceFuncs._Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder(New ServiceFuncs.ServiceBase)
                finder.Init(Nothing)
                ServiceFuncs.Pop3DirectMessageHandler.Inst.Init(finder.SmsConnection)
                finder.OpenAll()
                ' The gateway takes commands once the output has logged in.
                WaitFor(Function() gateway.SpanQueries > 0)
                Dim src = ServiceFuncs.ServiceBase.MsgConnectionSourceHandler.GetnewConnection(popcon)
                ' A POP3 connection must yield the POP3 source type.
                Assert.IsType(Of ServiceFuncs.Pop3MessageCon)(src)
                src.Open()
                Dim mail As String
                Try
                    ' Waits up to 20 seconds for the text message and then for the email.
                    WaitFor(Function() gateway.Sent.Count > 0, 20)
                    mail = smtp.NextMessage(20)
                Finally
                    src.Close()
                    finder.CloseAll()
                    ' The map was not saved through Saved, so it is deleted here along with
                    ' closing the source and outputs.
                    root.Delete()
                End Try
                ' The phone-number target was sent by SMS, and the address target by email.
                Assert.Equal("0400111222", gateway.Sent.Single().Number)
                Assert.Equal("Table 12 needs service", gateway.Sent.Single().Text)
                Assert.Contains("duty@venue.example", mail)
                Assert.Contains("Table 14 needs service", mail)
                ' Both mails were taken from the mailbox.
                Assert.Equal(0, mailbox.Waiting)
            End Using
        End Sub

    End Class
End Namespace
