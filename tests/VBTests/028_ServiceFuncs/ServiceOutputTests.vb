Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports DAL.OBJ
Imports NMApp
Imports NMLogic.LogicServiceFuncs
Imports Xunit

Namespace ServiceFuncsTests

    ''' <summary>
    ''' The service's remaining outputs, each through the service's own path to a peer on 127.0.0.1,
    ''' against the SQL Server stand-in.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ServiceOutputTests

        Private ReadOnly _db As DALTests.DalDbFixture

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        Private Shared Sub WaitFor(cond As Func(Of Boolean), Optional secs As Integer = 10)
            Dim until = Now.AddSeconds(secs)
            While Not cond() AndAlso Now < until
                Threading.Thread.Sleep(50)
            End While
        End Sub

        <Fact>
        Public Sub OpenCallPrintsItsTicketThroughTheServicesPrinterWhenItsCategoryPrintsAlways()
            Using peer As New EscPosPrinter.PrinterPeer
                Dim con As New NMConnection With {.DeviceName = "svc printer", .Target = ConnectionTargets.Printer, .IPAddress = "127.0.0.1", .RemotePort = peer.Port}
                NMConnection.DB.SaveObject(con)
                Dim pp As New ProdPrinter With {.OutputType = NMApp.Product.Printing.OutPutTypes.Printer, .PrinterName = "bar"}
                con.ProdPrinter_Child = pp
                ProdPrinter.DB.SaveObject(pp)
                Dim cat As New ProdCategory With {.CategoryName = "Drinks", .NMConnection_Parent = con, .PrintTiming = NMApp.Product.Printing.PrintTiming.Always}
                Dim cm As New CurrentMessage With {.Product_Parent = New Product With {.ProductName = "Long black", .ProdCategory_Parent = cat},
                    .MemberName = "Cy Park", .Time_Received = Now,
                    .NotifyEvent_Parent = New NotifyEvent With {.EscalationGroup_Parent = New EscalationGroup With {.Escalation_List = New List(Of Escalation)}}}
                ' The service loads and starts the printers (Init, ConnectFunctions), then each cycle
                ' spawns the open calls' escalations through its message handler.
                Dim sb As New ServiceFuncs.ServiceBase
                NMLogic.Products.DirectPrinter.Inst.InitRefresh(Nothing)
                NMLogic.Products.DirectPrinter.Inst.Start()
                Try
                    cm.IMH = sb.MsgHandler
                    cm.SpawnEscalations()
                    WaitFor(Function() peer.Tickets.Count > 0, 15)
                    Assert.Single(peer.Tickets)
                    Dim t = Encoding.ASCII.GetString(peer.Tickets(0))
                    Assert.Contains("Cy Park", t)
                    Assert.Contains("Long black", t)
                    ' Printed once: the next cycle leaves it.
                    cm.SpawnEscalations()
                    Threading.Thread.Sleep(500)
                    Assert.Single(peer.Tickets)
                Finally
                    NMLogic.Products.DirectPrinter.Inst.Close()
                End Try
            End Using
        End Sub

        ''' <summary> Answers 200 to every request on 127.0.0.1:port and records "METHOD path body". </summary>
        Private Shared Function ServeAll(port As Integer, got As Concurrent.ConcurrentQueue(Of String)) As HttpListener
            Dim http As New HttpListener
            http.Prefixes.Add("http://127.0.0.1:" & port & "/")
            http.Start()
            Threading.Tasks.Task.Run(
                Sub()
                    While http.IsListening
                        Try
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
            Dim pushPort = FreePort(), hbPort = FreePort()
            Dim pushGot As New Concurrent.ConcurrentQueue(Of String), hbGot As New Concurrent.ConcurrentQueue(Of String)
            Dim token = "tok-" & New String("c"c, 40)
            Dim nmcon As New NMConnection With {.DeviceName = "diag push", .Target = ConnectionTargets.MobileApp, .IPAddress = "127.0.0.1",
                .MobileAppPushNotificationPort = pushPort, .MobileAppHeartbeatPort = hbPort, .HeartBeatSeconds = 30, .AppHeartbeatTimeOutSeconds = 180}
            NMConnection.DB.SaveObject(nmcon)
            Dim sd As New ServiceDevice With {.DeviceName = "diag phone", .DeviceType = DeviceTypes.MobileApp, .AppDeviceToken = token, .NMConnection_Parent = nmcon}
            ServiceDevice.DB.SaveObject(sd)
            Dim rep As ServiceFuncs.MobileDiagnostics.MobileDiagReport
            Using pushHttp = ServeAll(pushPort, pushGot), hbHttp = ServeAll(hbPort, hbGot)
                rep = New ServiceFuncs.MobileDiagnostics.MobileAppDiagnostics().Run(nmcon, sd, New ServiceFuncs.MobileDiagnostics.MobileDiagOptions With {.SendLivePush = False})
            End Using
            Dim status = rep.Checks.ToDictionary(Function(c) c.Id, Function(c) c.Status)
            Assert.Equal(ServiceFuncs.MobileDiagnostics.MobileCheckStatus.Pass, status("push.endpoint"))
            Assert.Equal(ServiceFuncs.MobileDiagnostics.MobileCheckStatus.Pass, status("hb.endpoint"))
            Assert.Contains("POST /api/PushNotification/SendNotification {}", pushGot)
            Dim roster = hbGot.Single(Function(r) r.StartsWith("POST /api/PushNotification/PushMobileStatus "))
            Dim arr = Newtonsoft.Json.Linq.JArray.Parse(roster.Substring(roster.IndexOf("["c)))
            Assert.Equal(CInt(sd.PrimaryKey), CInt(arr.Single()("serviceDeviceID")))
            Assert.Equal(token, CStr(arr.Single()("appDeviceToken")))
        End Sub

        Private Shared Function FreePort() As Integer
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Dim p = CType(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
            Return p
        End Function

    End Class
End Namespace
