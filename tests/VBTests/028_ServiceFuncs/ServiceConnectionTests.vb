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
    ''' The service's input and output connections and its mobile diagnostics listener, each with a
    ''' peer on 127.0.0.1, against the SQL Server stand-in (activity rows). The rows a test saves are
    ''' deleted after it.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ServiceConnectionTests
        Inherits DALTests.SavedRowsRemoved

        ''' <summary>
        ''' The database fixture; UseSmtpPeer connects to its Port when it rewrites the e-mail
        ''' settings.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        ''' <summary>
        ''' Polls cond every 50 ms until it holds or secs seconds pass. A timeout returns without
        ''' throwing, so the assert that follows reports what was missing.
        ''' </summary>
        Private Shared Sub WaitFor(cond As Func(Of Boolean), Optional secs As Integer = 10)
            Dim until = Now.AddSeconds(secs)
            While Not cond() AndAlso Now < until
                Threading.Thread.Sleep(50)
            End While
        End Sub

        ''' <summary>
        ''' Deletes the output connections other tests left in the shared database, so the service's
        ''' target list (NMConnection.DB.GetNotifyTargets) holds only the calling test's own.
        ''' </summary>
        Friend Shared Sub RemoveOtherOutputs()
            ' Deletes every current notify target, whoever saved it. A test that calls this first
            ' knows the target finder will load only the outputs it saves afterwards.
            For Each c In NMConnection.DB.GetNotifyTargets()
                NMConnection.DB.Delete(c)
            Next
        End Sub

        ''' <summary> Points the site's e-mail settings (table EmailSettings) at an SMTP peer on 127.0.0.1. </summary>
        Friend Shared Sub UseSmtpPeer(db As DALTests.DalDbFixture, port As Integer)
            ' The settings table is then rewritten with plain SQL on the fixture's port. All rows
            ' are deleted and one is inserted, so EmailSetting.DB.GetOne below returns the row
            ' that points at the peer, with an empty user name and password.
            EmailSetting.DB.RefreshConnectionSettings()
            Using cn As New SqlClient.SqlConnection("Data Source=127.0.0.1," & db.Port & ";Initial Catalog=SelbeNor;User ID=sa;Password=sa"),
                  cmd As New SqlClient.SqlCommand("DELETE FROM EmailSettings; INSERT INTO EmailSettings (SMTPServer, SMTPUserName, Password, SMPTPort, SmptType, AddressFrom, SettingType) VALUES ('127.0.0.1', '', '', @p0, 1, 'venue@example.com', 1)", cn)
                cmd.Parameters.AddWithValue("@p0", port)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
            ' The service's mail builder reads the settings once, on first use.
            NMLogic.Messaging.NMEmailBuilder.Inst.SetSettings(EmailSetting.DB.GetOne)
        End Sub

        ''' <summary> What the service is handed by a message source. </summary>
        Private Class ServiceRecorder
            Implements IServiceFunctions
            ''' <summary>
            ''' Message sources call back on their own threads while the test thread reads, hence a
            ''' concurrent queue. Enqueue order is the order the asserts compare.
            ''' </summary>
            Public ReadOnly Messages As New Concurrent.ConcurrentQueue(Of String)
            ''' <summary>
            ''' Batches and single messages land in the same queue, one entry per message.
            ''' </summary>
            Public Sub AddMessages(lst As List(Of String), con As IMessageSourceCon) Implements IServiceFunctions.AddMessages
                For Each m In lst
                    Messages.Enqueue(m)
                Next
            End Sub
            Public Sub AddMessage(msg As String, con As IMessageSourceCon) Implements IServiceFunctions.AddMessage
                Messages.Enqueue(msg)
            End Sub
            ''' <summary>
            ''' Data rows and the remaining callbacks are not recorded, because these tests only
            ''' check text messages.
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

        <Fact>
        Public Sub TcpServerInputSplitsWhatAPeerSendsIntoMessagesForTheService()
            ' The source listens as the server on a free port. The splitter ends a message at
            ' character 13, the carriage return, and the asserts show that the return stays in the
            ' message.
            Dim port = TestSockSettings.FreePort()
            Dim nmcon As New NMConnection With {.DeviceName = "tcp input", .ConnectionType = ConnectionType.IP_Connection_Server, .IPAddress = "127.0.0.1", .ListeningPort = port}
            nmcon.Splitter_Parent = New Splitter With {.SplitterType = Splitters.End_Char_Splitter, .SingleEndChar = True, .EndCharAscValue = 13}
            Saved(NMConnection.DB, nmcon)
            ' The source is built directly rather than through the handler's factory, to test
            ' MultiTypeConnection on its own. Open returning True means the listener is up.
            Dim con As New ServiceFuncs._Connections.Sources.MultiTypeConnection(nmcon)
            Dim rec As New ServiceRecorder
            con.ServiceFuncs = rec
            Assert.True(con.Open())
            Try
                Using c As New TcpClient("127.0.0.1", port)
                    Dim s = c.GetStream()
                    ' The first write holds one whole message and the start of a second. The 200
                    ' ms pause lets "M13|Ba" arrive alone, so the splitter has to hold it until "r
                    ' 5" and the carriage return complete "M13|Bar 5".
                    Dim b = Encoding.ASCII.GetBytes("M12|Bar 4" & vbCr & "M13|Ba")
                    s.Write(b, 0, b.Length)
                    Threading.Thread.Sleep(200)
                    b = Encoding.ASCII.GetBytes("r 5" & vbCr)
                    s.Write(b, 0, b.Length)
                    ' The client is disposed only once both messages have arrived or 10 seconds
                    ' have passed. Closing the source in Finally stops its listener even when an
                    ' assert fails.
                    WaitFor(Function() rec.Messages.Count >= 2)
                End Using
            Finally
                con.Close()
            End Try
            Assert.Equal({"M12|Bar 4" & vbCr, "M13|Bar 5" & vbCr}, rec.Messages.ToArray())
        End Sub

        <Fact>
        Public Sub TcpServerInputWithNoSplitterHandsWhatArrivesToTheServiceWhole()
            Dim port = TestSockSettings.FreePort()
            ' With no Splitter_Parent the bytes are not split. The 10 bytes written are exactly
            ' "M12|Bar 4" plus the carriage return, and they come through as one message.
            Dim nmcon = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "tcp no splitter", .ConnectionType = ConnectionType.IP_Connection_Server, .IPAddress = "127.0.0.1", .ListeningPort = port})
            Dim con As New ServiceFuncs._Connections.Sources.MultiTypeConnection(nmcon)
            Dim rec As New ServiceRecorder
            con.ServiceFuncs = rec
            Assert.True(con.Open())
            Try
                Using c As New TcpClient("127.0.0.1", port)
                    c.GetStream().Write(Encoding.ASCII.GetBytes("M12|Bar 4" & vbCr), 0, 10)
                    WaitFor(Function() rec.Messages.Count >= 1)
                End Using
            Finally
                con.Close()
            End Try
            Assert.Equal({"M12|Bar 4" & vbCr}, rec.Messages.ToArray())
        End Sub

        <Fact>
        Public Sub TcpClientInputConnectsToThePeerAndSplitsWhatItSends()
            ' Here the service is the client and the listener plays the device. A
            ' RetryConnectwaitSecs of 1 keeps the wait between connect attempts short.
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Dim nmcon As New NMConnection With {.DeviceName = "tcp client input", .ConnectionType = ConnectionType.IP_Connection_Client, .IPAddress = "127.0.0.1",
                .RemotePort = CType(l.LocalEndpoint, IPEndPoint).Port, .RetryConnectwaitSecs = 1}
            nmcon.Splitter_Parent = New Splitter With {.SplitterType = Splitters.End_Char_Splitter, .SingleEndChar = True, .EndCharAscValue = 13}
            Saved(NMConnection.DB, nmcon)
            ' The handler's factory picks the source class from the record, and a client-type IP
            ' record also gets MultiTypeConnection.
            Dim con = ServiceFuncs.ServiceBase.MsgConnectionSourceHandler.GetnewConnection(nmcon)
            Assert.IsType(Of ServiceFuncs._Connections.Sources.MultiTypeConnection)(con)
            Dim rec As New ServiceRecorder
            con.ServiceFuncs = rec
            con.Open()
            Try
                ' Blocks until the source has connected. What the peer then writes comes back
                ' through the end-character splitter.
                Using peer = l.AcceptTcpClient()
                    Dim b = Encoding.ASCII.GetBytes("M21|Lounge" & vbCr)
                    peer.GetStream().Write(b, 0, b.Length)
                    WaitFor(Function() rec.Messages.Count >= 1)
                End Using
            Finally
                con.Close()
                l.Stop()
            End Try
            Assert.Equal({"M21|Lounge" & vbCr}, rec.Messages.ToArray())
        End Sub

        <Fact>
        Public Sub SerialInputReadsWhatTheDeviceSendsAndSplitsIt()
            If RanInChild("VBTests.ServiceFuncsTests.ServiceConnectionTests.SerialInputReadsWhatTheDeviceSendsAndSplitsIt") Then Return
            Dim dir = Path.Combine(Path.GetTempPath(), "svcpty_" & Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(dir)
            Dim ttyA = Path.Combine(dir, "ttyA"), ttyB = Path.Combine(dir, "ttyB")
            ' socat creates two linked pseudo-terminals in raw mode with no echo, symlinked at
            ' ttyA and ttyB. Bytes written to ttyB are read from ttyA, so ttyB plays the device.
            Dim socat = Process.Start(New ProcessStartInfo("socat", String.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={1}", ttyA, ttyB)) With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim rec As New ServiceRecorder
            Try
                ' socat creates the links after it starts, so the test waits for both before the
                ' port is opened.
                WaitFor(Function() File.Exists(ttyA) AndAlso File.Exists(ttyB))
                ' The serial input opens the port named by the connection's device name.
                Dim nmcon As New NMConnection With {.DeviceName = ttyA, .ConnectionType = ConnectionType.Comm_Port, .TimeOutMS = 2000}
                ' The port settings come from the CPSetting tied to the record, here 9600 baud, 8
                ' data bits, no parity and one stop bit.
                nmcon.CPSetting_Parent = New CPSetting With {.NMConnection_Parent = nmcon, .BaudRate = 9600, .DataBits = 8,
                    .Parity = TComSettings.CommPort.CPParity.None, .StopBits = TComSettings.CommPort.CPStopBits.One}
                nmcon.Splitter_Parent = New Splitter With {.SplitterType = Splitters.End_Char_Splitter, .SingleEndChar = True, .EndCharAscValue = 13}
                Saved(NMConnection.DB, nmcon)
                Dim con = ServiceFuncs.ServiceBase.MsgConnectionSourceHandler.GetnewConnection(nmcon)
                con.ServiceFuncs = rec
                Assert.True(con.Open())
                Try
                    ' ttyB is opened write-only with shared access, and it is flushed after the
                    ' write so the bytes reach ttyA before the wait starts.
                    Using dev As New FileStream(ttyB, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
                        Dim b = Encoding.ASCII.GetBytes("M31|Bar 2" & vbCr)
                        dev.Write(b, 0, b.Length)
                        dev.Flush()
                        WaitFor(Function() rec.Messages.Count >= 1)
                    End Using
                Finally
                    con.Close()
                End Try
            Finally
                ' socat is killed if it is still running, and the temp folder with both links is
                ' removed. The assert comes after this cleanup, so a failure still leaves nothing
                ' behind.
                If Not socat.HasExited Then socat.Kill()
                socat.WaitForExit(5000)
                Directory.Delete(dir, True)
            End Try
            Assert.Equal({"M31|Bar 2" & vbCr}, rec.Messages.ToArray())
        End Sub

        <Fact>
        Public Sub Net2SourceAcknowledgesEachReadAndPassesOnItsDoorEvents()
            Dim port = TestSockSettings.FreePort()
            ' The Net2 source listens as a server on a free port, and the factory must return
            ' Net2Connection for this connection type.
            Dim nmcon As New NMConnection With {.DeviceName = "net2", .ConnectionType = ConnectionType.Net2, .IPAddress = "127.0.0.1", .ListeningPort = port}
            Saved(NMConnection.DB, nmcon)
            Dim con = ServiceFuncs.ServiceBase.MsgConnectionSourceHandler.GetnewConnection(nmcon)
            Assert.IsType(Of ServiceFuncs._Connections.Sources.Net2Connection)(con)
            Dim rec As New ServiceRecorder
            con.ServiceFuncs = rec
            Assert.True(con.Open())
            Try
                Using c As New TcpClient("127.0.0.1", port)
                    Dim s = c.GetStream()
                    ' Only entries whose second character is code 1 are door events.
                    Dim b = Encoding.ASCII.GetBytes("D" & ChrW(1) & "0042 door 3")
                    s.Write(b, 0, b.Length)
                    ' Each write from the peer must be answered with exactly one byte, ACK (6).
                    ' The 5-second timeout turns a missing reply into a failure.
                    Dim ack(7) As Byte
                    c.ReceiveTimeout = 5000
                    Dim n = s.Read(ack, 0, ack.Length)
                    Assert.Equal({CByte(6)}, ack.Take(n).ToArray())
                    ' The second character of "xy" is "y", not code 1, so this read is
                    ' acknowledged like any other but not passed on, which leaves only the door
                    ' entry in the recorder.
                    b = Encoding.ASCII.GetBytes("xy")
                    s.Write(b, 0, b.Length)
                    n = s.Read(ack, 0, ack.Length)
                    Assert.Equal({CByte(6)}, ack.Take(n).ToArray())
                End Using
            Finally
                con.Close()
            End Try
            Assert.Equal({"D" & ChrW(1) & "0042 door 3"}, rec.Messages.ToArray())
        End Sub

        <Fact>
        Public Sub PageToADeviceGoesThroughItsPagerConnectionAsOneLine()
            ' The target finder loads every notify target in the database, so the others are
            ' removed first and dictConPK holds this pager connection.
            RemoveOtherOutputs()
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
            Dim nmcon As New NMConnection With {.DeviceName = "pager tx", .Target = ConnectionTargets.Pager, .ConnectionType = ConnectionType.IP_Connection_Client,
                .IPAddress = "127.0.0.1", .RemotePort = port, .Enabled = True}
            Saved(NMConnection.DB, nmcon)
            Dim sd As New ServiceDevice With {.DeviceName = "pager 7", .DeviceAddress = "0077", .DeviceType = DeviceTypes.Pager, .NMConnection_Parent = nmcon}
            Saved(ServiceDevice.DB, sd)
            ' Init(Nothing) reads the targets from the database and builds one connection per
            ' record, keyed by primary key in dictConPK.
            Dim finder As New ServiceFuncs._Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder(New ServiceFuncs.ServiceBase)
            finder.Init(Nothing)
            Dim con = finder.dictConPK(CInt(nmcon.PrimaryKey)).Con
            Assert.IsType(Of ServiceFuncs._Connections.Targets.NewPagerConnection)(con)
            ' OpenAll connects the pager output to the listener. The test waits for IsConnected
            ' before paging, so the line is not sent before the socket is up.
            finder.OpenAll()
            Try
                Using peer = l.AcceptTcpClient()
                    WaitFor(Function() con.IsConnected)
                    finder.BuildandPage(sd, "Bar 4 Service", ConnectionTargets.Pager)
                    Dim r As New StreamReader(peer.GetStream(), Encoding.ASCII)
                    Dim buf(63) As Char
                    Dim n = r.Read(buf, 0, buf.Length)
                    ' The line is the device address, four zero fields, the text and a carriage
                    ' return. One Read is expected to return it whole.
                    Assert.Equal("0077,0,0,0,0,Bar 4 Service" & vbCr, New String(buf, 0, n))

                    ' The pagers' clocks are set once an hour through the same connection.
                    Dim updater As New ServiceFuncs._Connections.Targets.PagerTimeUpdater(finder)
                    ' There are three clock updates: 23:05, 23:50 in the same hour, and 00:01 the
                    ' next day. Only the first and third produce a line, so a second call within
                    ' one hour sends nothing.
                    updater.UpdateDates(New Date(2026, 12, 14, 23, 5, 0))
                    updater.UpdateDates(New Date(2026, 12, 14, 23, 50, 0))
                    updater.UpdateDates(New Date(2026, 12, 15, 0, 1, 0))
                    Dim got As New StringBuilder
                    peer.ReceiveTimeout = 3000
                    Try
                        ' Reads one character at a time until two carriage returns have arrived.
                        ' With the 3-second timeout, a missing line ends the read with an
                        ' IOException, which is caught so the assert reports the difference.
                        While got.ToString().Count(Function(ch) ch = ChrW(13)) < 2
                            Dim c = r.Read()
                            If c < 0 Then Exit While
                            got.Append(ChrW(c))
                        End While
                    Catch ex As IOException
                    End Try
                    ' Time lines use the same framing as a page. Their text is TIME, the clock
                    ' time, then day/month/two-digit year.
                    Assert.Equal("0077,0,0,0,0,TIME 23:05 14/12/26" & vbCr & "0077,0,0,0,0,TIME 00:01 15/12/26" & vbCr, got.ToString())
                End Using
            Finally
                finder.CloseAll()
                l.Stop()
            End Try
        End Sub

        <Fact>
        Public Sub OutputsAfterAnSmsGatewayThatIsDownStillOpen()
            RemoveOtherOutputs()
            ' Nobody listens on this port, so the SMS output can never connect. TimeOutMS of 500
            ' and a 1-second retry keep its attempts short.
            Dim sms = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "neogate down", .Target = ConnectionTargets.SMS_Output, .IPAddress = "127.0.0.1",
                .RemotePort = TestSockSettings.FreePort(), .TimeOutMS = 500, .RetryConnectwaitSecs = 1, .Enabled = True})
            Saved(NeoGateSetting.DB, New NeoGateSetting With {.NMConnection_Parent = sms, .UserId = "smsuser", .Password = "smspw", .SMSPortNo = 2})
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            ' The pager record is saved after the SMS record. The test checks that a gateway that
            ' is down does not keep this later output from opening.
            Dim pager = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "pager after sms", .Target = ConnectionTargets.Pager, .ConnectionType = ConnectionType.IP_Connection_Client,
                .IPAddress = "127.0.0.1", .RemotePort = CType(l.LocalEndpoint, IPEndPoint).Port, .Enabled = True})
            Dim finder As New ServiceFuncs._Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder(New ServiceFuncs.ServiceBase)
            finder.Init(Nothing)
            Try
                ' The service opens its outputs one after another (ConnectFunctions); the SMS output keeps retrying on its own thread.
                Assert.True(Threading.Tasks.Task.Run(AddressOf finder.OpenAll).Wait(10000))
                Using peer = l.AcceptTcpClient()
                    ' Waits until the pager output is connected, then asserts it, so a connection
                    ' that never comes fails here.
                    WaitFor(Function() finder.dictConPK(CInt(pager.PrimaryKey)).Con.IsConnected)
                    Assert.True(finder.dictConPK(CInt(pager.PrimaryKey)).Con.IsConnected)
                End Using
            Finally
                finder.CloseAll()
                l.Stop()
            End Try
        End Sub

        <Fact>
        Public Sub SmsOutputSendsThePageThroughTheGatewayToTheDevicesNumber()
            ' A gateway peer that takes the user, password and port number saved in NeoGateSetting
            ' below. Its Port is where the record points.
            Using peer As New SmsGateway.GatewayPeer("smsuser", "smspw", 2)
                Dim nmcon As New NMConnection With {.DeviceName = "neogate", .Target = ConnectionTargets.SMS_Output, .IPAddress = "127.0.0.1", .RemotePort = peer.Port,
                    .TimeOutMS = 3000, .RetryConnectwaitSecs = 1}
                Saved(NMConnection.DB, nmcon)
                Saved(NeoGateSetting.DB, New NeoGateSetting With {.NMConnection_Parent = nmcon, .UserId = "smsuser", .Password = "smspw", .SMSPortNo = 2})
                Dim con = ServiceFuncs._Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder.GetNewConnection(nmcon)
                Assert.IsType(Of ServiceFuncs._Connections.Targets.NewYearstarCon)(con)
                Try
                    con.Open()
                    ' Sending waits until the peer has answered at least one span query from the
                    ' opened output.
                    WaitFor(Function() peer.SpanQueries >= 1)
                    Dim oo As New OutputObject With {.deviceaddress = "0400111222", .DeviceName = "duty phone"}
                    oo.msg = "Bar 4 Service"
                    con.SendMessage(oo)
                    WaitFor(Function() peer.Sent.Count >= 1)
                Finally
                    con.Close()
                End Try
                ' The gateway got one SMS addressed to the device address, carrying the page text
                ' unchanged.
                Assert.Equal("0400111222", peer.Sent(0).Number)
                Assert.Equal("Bar 4 Service", peer.Sent(0).Text)
            End Using
        End Sub

        ''' <summary>
        ''' Builds the output of a TCP-client connection record through the target finder, sends one
        ''' message to device "12" and returns what the peer on 127.0.0.1 received.
        ''' </summary>
        Private Shared Function SendThroughTcpOutput(Of T)(nmcon As NMConnection, msg As String) As String
            ' Rewrites the given record into a TCP client of a fresh loopback listener. Each
            ' output type can then be tested with only its target and protocol set by the caller,
            ' and the record is not saved.
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            nmcon.ConnectionType = ConnectionType.IP_Connection_Client
            nmcon.IPAddress = "127.0.0.1"
            nmcon.RemotePort = CType(l.LocalEndpoint, IPEndPoint).Port
            Dim con = ServiceFuncs._Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder.GetNewConnection(nmcon)
            ' T is the output class the target finder must pick for the record.
            Assert.IsType(Of T)(con)
            con.Open()
            Try
                Using peer = l.AcceptTcpClient()
                    ' Sends only once connected. The peer reads once, with a 5-second timeout, up
                    ' to 256 bytes, and that read is returned as ASCII.
                    WaitFor(Function() con.IsConnected)
                    Dim oo As New OutputObject With {.deviceaddress = "12", .DeviceName = "handset 12"}
                    oo.msg = msg
                    con.SendMessage(oo)
                    Dim buf(255) As Byte
                    peer.ReceiveTimeout = 5000
                    Dim n = peer.GetStream().Read(buf, 0, buf.Length)
                    Return Encoding.ASCII.GetString(buf, 0, n)
                End Using
            Finally
                ' The output and the listener are closed even when an assert or the read fails.
                con.Close()
                l.Stop()
            End Try
        End Function

        <Fact>
        Public Sub AscomDectOutputFramesTheTextForTheHandset()
            Dim got = SendThroughTcpOutput(Of ServiceFuncs._Connections.Targets.Dect.AscomConnection)(
                New NMConnection With {.DeviceName = "ascom", .Target = ConnectionTargets.Dect, .DectProtocolType = NMApp.Devices.DectProtocolTypes.AscomAorell}, "Hi")
            ' The handset address 12 and the text Hi come first in the frame, followed by the
            ' fixed fields checked here.
            Assert.Equal("<12/Hi>/1/5/1/1>", got)
        End Sub

        <Fact>
        Public Sub KirkDectOutputSendsAMessageLineForTheHandset()
            Dim got = SendThroughTcpOutput(Of ServiceFuncs._Connections.Targets.Dect.KirkDectConnection)(
                New NMConnection With {.DeviceName = "kirk", .Target = ConnectionTargets.Dect, .DectProtocolType = NMApp.Devices.DectProtocolTypes.KirkDect4080}, "Bar 4")
            ' One comma-separated line: MSG, the handset address and the text, ended by a carriage
            ' return.
            Assert.Equal("MSG,12,Bar 4" & vbCr, got)
        End Sub

        <Fact>
        Public Sub CustomIpOutputSendsTheAddressAndTextAsOneLine()
            Dim got = SendThroughTcpOutput(Of ServiceFuncs._Connections.Targets.IPOutPutConnection)(
                New NMConnection With {.DeviceName = "custom", .Target = ConnectionTargets.Custom}, "Bar 4")
            ' The custom output sends the address, a pipe and the text, ended by CR LF rather than
            ' the lone CR of the pager lines.
            Assert.Equal("12|Bar 4" & vbCrLf, got)
        End Sub

        <Fact>
        Public Sub EmailOutputMailsThePageToTheDevicesAddress()
            Using peer As New SmtpPeer
                ' Points the site's mail settings at the peer and hands them to the mail builder
                ' before the output is built and used.
                UseSmtpPeer(_db, peer.Port)
                ' The record carries only a name and the EMail target. The server comes from the
                ' site settings and the recipient from the device address.
                Dim con = ServiceFuncs._Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder.GetNewConnection(New NMConnection With {.DeviceName = "mail", .Target = ConnectionTargets.EMail})
                Assert.IsType(Of ServiceFuncs._Connections.Targets.EMailBuilderConnection)(con)
                Dim oo As New OutputObject With {.deviceaddress = "duty@venue.example", .DeviceName = "duty manager"}
                oo.msg = "Bar 4 Service"
                ' SendMessage must return True, and the data the peer then receives must contain
                ' both the recipient and the text.
                Assert.True(con.SendMessage(oo))
                Dim data = peer.NextMessage(20)
                Assert.Contains("duty@venue.example", data)
                Assert.Contains("Bar 4 Service", data)
            End Using
        End Sub

        <Fact>
        Public Sub WebOutputPostsTheCallsPartsAsJsonWithItsBearerToken()
            ' Message items decide which parts of a call go into the JSON body and under which
            ' keys. Initrefresh reloads them into the message builder, so the output sees these
            ' two.
            Saved(MessageItem.DB, New MessageItem With {.MessageItemName = MessageParts.MessageItemParts.Machine_Id, .PartIndex = 1})
            Saved(MessageItem.DB, New MessageItem With {.MessageItemName = MessageParts.MessageItemParts.Zone_Name, .PartIndex = 2})
            ServiceFuncs.MessageBuilder.Inst.Initrefresh(Nothing)
            Dim port = TestSockSettings.FreePort()
            Dim body As String = Nothing
            Dim auth As String = Nothing
            Using http As New HttpListener
                http.Prefixes.Add("http://127.0.0.1:" & port & "/hook/")
                http.Start()
                ' The listener task serves exactly one request and keeps its Authorization header
                ' and body for the asserts after the Using.
                Dim serve = Threading.Tasks.Task.Run(
                    Sub()
                        Dim ctx = http.GetContext()
                        auth = ctx.Request.Headers("Authorization")
                        Using sr As New StreamReader(ctx.Request.InputStream)
                            body = sr.ReadToEnd()
                        End Using
                        ctx.Response.StatusCode = 200
                        ctx.Response.Close()
                    End Sub)
                ' The access token must reach the server as "Bearer tok123" in the Authorization
                ' header.
                Dim nmcon As New NMConnection With {.DeviceName = "web hook", .Target = ConnectionTargets.WebOutput, .URL = "http://127.0.0.1:" & port & "/hook/",
                    .AuthenticationType = TComSettings.Web.Authentications.Bearer, .AccessToken = "tok123", .SendAsyncAwait = True}
                Dim con = ServiceFuncs._Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder.GetNewConnection(nmcon)
                Assert.IsType(Of ServiceFuncs._Connections.Targets.NMWebOutputConnection)(con)
                con.Init(Nothing)
                ' The call's machine id string and zone name are what the two message items pick,
                ' and the JSON keys are the item names, Machine_Id and Zone_Name.
                Dim cm As New CurrentMessage With {.Machine_IDString = "17"}
                cm.Zone_Parent = New Zone With {.DisplayName = "Bar Area"}
                con.SendMessage(New OutputObject With {.cm = cm})
                ' Waits up to 10 seconds for the listener to handle the post. The asserts run only
                ' after the listener is disposed.
                Assert.True(serve.Wait(10000))
            End Using
            Assert.Equal("Bearer tok123", auth)
            Dim j = Newtonsoft.Json.Linq.JObject.Parse(body)
            Assert.Equal("17", CStr(j("Machine_Id")))
            Assert.Equal("Bar Area", CStr(j("Zone_Name")))
        End Sub

        <Fact>
        Public Sub IServOutputPostsTheJobAndResendsOneTheServerDidNotConfirm()
            Dim port = TestSockSettings.FreePort()
            Dim bodies As New Concurrent.ConcurrentQueue(Of String)
            Using http As New HttpListener
                http.Prefixes.Add("http://127.0.0.1:" & port & "/")
                http.Start()
                Dim serve = Threading.Tasks.Task.Run(
                    Sub()
                        ' Serves two posts in order. The first gets a 500 with an empty body; the
                        ' second gets a 200 with a job response the connection can read.
                        For i = 1 To 2
                            Dim ctx = http.GetContext()
                            Using sr As New StreamReader(ctx.Request.InputStream)
                                bodies.Enqueue(sr.ReadToEnd())
                            End Using
                            ' The first post gets no answer the connection can read.
                            Dim reply = If(i = 1, "", "<?xml version='1.0'?><response version='1.0' type='job'><externalid>x</externalid></response>")
                            ctx.Response.StatusCode = If(i = 1, 500, 200)
                            Dim b = Encoding.UTF8.GetBytes(reply)
                            ctx.Response.OutputStream.Write(b, 0, b.Length)
                            ctx.Response.Close()
                        Next
                    End Sub)
                ' As the back office's IServ editor (frmIServConnection) saves it.
                Dim nmcon As New NMConnection With {.DeviceName = "iserv", .Target = ConnectionTargets.PuronMobileDevice, .ConnectionType = ConnectionType.ISERV, .DectProtocolType = NMApp.Devices.DectProtocolTypes.IServ,
                    .IPAddress = "127.0.0.1:" & port, .ISERVHandSetReplyTimeOutMS = 1, .ISERVMaxRetries = 3}
                Dim con = ServiceFuncs._Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder.GetNewConnection(nmcon)
                Assert.IsType(Of ServiceFuncs._Connections.TwoWay.IServ.IServConnection)(con)
                Dim oo As New OutputObject With {.deviceaddress = "2201", .DeviceName = "handset"}
                oo.msg = "Table 7 assist"
                ' The first post is not confirmed, so SendMessage returns False.
                Assert.False(con.SendMessage(oo))
                ' The 20 ms sleep passes the 1 ms reply timeout, so the main-thread handling that
                ' follows posts the job again.
                Threading.Thread.Sleep(20)
                con.HandleExtraStuffonMainThread()
                Assert.True(serve.Wait(10000))
            End Using
            ' Both posts carry the same job: the handset address 2201 and the text.
            Assert.Equal(2, bodies.Count)
            For Each b In bodies
                Assert.Contains("2201", b)
                Assert.Contains("Table 7 assist", b)
            Next
        End Sub

        <Fact>
        Public Sub MobilePushPostsTheAlertWithTheKeyOfItsSavedMessageRow()
            Dim port = TestSockSettings.FreePort()
            Dim bodies As New Concurrent.ConcurrentQueue(Of String)
            Using http As New HttpListener
                ' The listener answers on the push API path, at the port the record names.
                http.Prefixes.Add("http://127.0.0.1:" & port & "/api/PushNotification/SendNotification/")
                http.Start()
                Dim serve = Threading.Tasks.Task.Run(
                    Sub()
                        Dim ctx = http.GetContext()
                        Using sr As New StreamReader(ctx.Request.InputStream)
                            bodies.Enqueue(sr.ReadToEnd())
                        End Using
                        ctx.Response.StatusCode = 200
                        ctx.Response.Close()
                    End Sub)
                ' The push output takes the host from IPAddress and the port from
                ' MobileAppPushNotificationPort.
                Dim nmcon As New NMConnection With {.DeviceName = "push api", .Target = ConnectionTargets.MobileApp, .IPAddress = "127.0.0.1", .MobileAppPushNotificationPort = port}
                Dim con = ServiceFuncs._Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder.GetNewConnection(nmcon)
                Assert.IsType(Of ServiceFuncs._Connections.Targets.Mobile.WebclientMobileConnection)(con)
                ' With no device address, the device is named by DeviceId 3, which the body
                ' carries as serviceDeviceID. The quotes in the text check that it survives JSON
                ' encoding.
                Dim oo As New OutputObject With {.deviceaddress = "", .DeviceName = "phone 3", .DeviceId = 3}
                oo.msg = "Bar 4 ""VIP"" Service"
                con.SendMessage(oo)
                Assert.True(serve.Wait(10000))
            End Using
            ' Single fails unless exactly one post arrived.
            Dim body = Newtonsoft.Json.Linq.JObject.Parse(bodies.Single())
            Assert.Equal("Bar 4 ""VIP"" Service", CStr(body("message")))
            Assert.Equal(3, CInt(body("serviceDeviceID")))
            ' The body also carries the key of a MobileAppMessage row; that row must exist and
            ' belong to device 3.
            Dim mam = MobileAppMessage.DB.GetOneByPk(CLng(body("mobileAppmessage_Id")))
            Assert.NotNull(mam)
            Assert.Equal(3, mam.ServiceDevice_ID)
        End Sub

        <Fact>
        Public Sub MobileDeviceReaperClearsOnlyTheTokenFcmCallsUnregistered()
            Using fcm As New FcmServer.FcmPeer
                ' Two 35-character tokens. Only live is registered with the FCM peer, so the peer
                ' treats the other as unregistered.
                Dim live = "live-" & New String("a"c, 30), dead = "dead-" & New String("b"c, 30)
                fcm.LiveTokens.Add(live)
                Dim dLive As New ServiceDevice With {.DeviceName = "phone live", .DeviceType = DeviceTypes.Mobile, .AppDeviceToken = live}
                ' The dead device also has an app user id, which is checked below to be cleared
                ' along with its token.
                Dim dDead As New ServiceDevice With {.DeviceName = "phone dead", .DeviceType = DeviceTypes.Mobile, .AppDeviceToken = dead, .AppUserId = "u9"}
                Saved(ServiceDevice.DB, dLive)
                Saved(ServiceDevice.DB, dDead)
                ' The site's service-account file, its token_uri pointing at the stand-in.
                Dim gen = Process.Start(New ProcessStartInfo("openssl", "genpkey -algorithm RSA -pkeyopt rsa_keygen_bits:2048") With {
                    .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                ' Standard error is drained asynchronously, so a full error pipe cannot block
                ' openssl while standard output is read to its end.
                gen.StandardError.ReadToEndAsync()
                Dim pem = gen.StandardOutput.ReadToEnd()
                gen.WaitForExit()
                ' The service-account credentials carry the generated private key, and token_uri
                ' sends the token request to the FCM peer.
                Dim cred As New Newtonsoft.Json.Linq.JObject From {{"project_id", "selbenor-test"}, {"client_email", "svc@selbenor-test.example"},
                    {"private_key", pem}, {"token_uri", fcm.TokenUri}}
                ' The reaper reads it from the install folder, "C:\..." relative to the working folder under MONO_IOMAP=all:
                ' Mono's File.Exists takes the backslashes literally (one folder, one file name), FileStream maps them to folders.
                Dim oldDir = Environment.CurrentDirectory
                Dim work = Path.Combine(Path.GetTempPath(), "reaper_" & Guid.NewGuid.ToString("N"))
                ' The file is first written under the forward-slash tree, where each path part is
                ' a real folder.
                Directory.CreateDirectory(Path.Combine(work, "C:/Program Files (x86)/SelbeNor/SelbeNor App/API"))
                Dim mapped = Path.Combine(work, "C:/Program Files (x86)/SelbeNor/SelbeNor App/API/firebase-service-account-file.json")
                File.WriteAllText(mapped, cred.ToString())
                ' sh then copies it to the name File.Exists looks for: a folder whose name is the
                ' whole backslash path, holding a file named API, a backslash and the file name.
                ' $0 and $1 are the two quoted arguments after the script.
                Dim cp = Process.Start(New ProcessStartInfo("sh", "-c 'mkdir -p ""$0"" && cp ""$1"" ""$0/API\firebase-service-account-file.json""' " &
                    """" & work & "/C:\Program Files (x86)\SelbeNor\SelbeNor App"" """ & mapped & """") With {.UseShellExecute = False})
                cp.WaitForExit()
                ' Relative "C:\..." paths now resolve under work, and the old folder is restored
                ' in Finally.
                Environment.CurrentDirectory = work
                Try
                    ' One sweep must act on at least one device.
                    Assert.True(New ServiceFuncs.MobileDiagnostics.MobileDeviceReaper(NMApp.Debugging.MessageServiceDebugger.This).SweepOnce() >= 1)
                Finally
                    Environment.CurrentDirectory = oldDir
                    ' rm, since Mono's Directory.Delete maps the backslashes of the literal names and misses them.
                    Process.Start(New ProcessStartInfo("rm", "-rf """ & work & """") With {.UseShellExecute = False}).WaitForExit()
                End Try
                ' The dead token was checked with the peer. The live device keeps its token, and
                ' the dead one has both its token and its user id set to empty strings.
                Assert.Contains(dead, fcm.Checked)
                Assert.Equal(live, ServiceDevice.DB.GetOneByPk(dLive.PrimaryKey).AppDeviceToken)
                Dim back = ServiceDevice.DB.GetOneByPk(dDead.PrimaryKey)
                Assert.Equal("", back.AppDeviceToken)
                Assert.Equal("", back.AppUserId)
            End Using
        End Sub

        <Fact>
        Public Sub MobileDiagListenerStoresAHandsetLogInTodaysFile()
            Dim dir = Path.Combine(Path.GetTempPath(), "mdiag_" & Guid.NewGuid.ToString("N"))
            ' The listener's log file sits under the registry's log path, which is redirected to a
            ' fresh temp folder here and restored in Finally.
            Dim oldLogPath = Registry.Inst.LogFilePath
            Registry.Inst.LogFilePath = dir
            Dim lis As New ServiceFuncs.MobileDiagnostics.MobileDiagListener(NMApp.Debugging.MessageServiceDebugger.This)
            ' StartMe starts the HTTP listener on its fixed Port and PathPrefix, which the URL
            ' below is built from.
            lis.StartMe()
            Try
                Using wc As New WebClient
                    Dim url = "http://127.0.0.1:" & ServiceFuncs.MobileDiagnostics.MobileDiagListener.Port & ServiceFuncs.MobileDiagnostics.MobileDiagListener.PathPrefix
                    ' A GET on the prefix must answer with "sink is up".
                    Assert.Contains("sink is up", wc.DownloadString(url))
                    wc.Headers(HttpRequestHeader.ContentType) = "application/json"
                    ' A JSON log entry posted with content type application/json must be answered
                    ' with "stored".
                    Dim answer = wc.UploadString(url, "{""DeviceName"":""Pixel 7"",""Type"":""LOG"",""Message"":""push received id=41"",""ServiceDeviceID"":""9""}")
                    Assert.Contains("stored", answer)
                    ' An empty upload is refused and nothing is stored for it.
                    Dim refused = Assert.Throws(Of WebException)(Function() wc.UploadString(url, ""))
                    Assert.Equal(HttpStatusCode.BadRequest, CType(refused.Response, HttpWebResponse).StatusCode)
                End Using
                ' Today's log file must hold both the message and the device name from the upload.
                Dim text = File.ReadAllText(ServiceFuncs.MobileDiagnostics.MobileDiagListener.LogFileForToday)
                Assert.Contains("push received id=41", text)
                Assert.Contains("Pixel 7", text)
            Finally
                ' Stops the listener, restores the log path and removes the temp folder, ignoring
                ' any failure of the delete.
                lis.StopMe()
                Registry.Inst.LogFilePath = oldLogPath
                Try
                    Directory.Delete(dir, True)
                Catch
                End Try
            End Try
        End Sub
    End Class
End Namespace
