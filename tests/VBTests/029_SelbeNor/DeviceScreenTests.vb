Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Output devices: the e-mail devices and their device test, which sends through the output
    ''' connection itself when the service is not running, and the IP and web outputs.
    ''' </summary>
    <Collection("DAL database")>
    Public Class DeviceScreenTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Focuses the grid row whose object has the given primary key, comparing both as Integer.
        ''' First throws when no row matches, so a missing device fails the test at this point.
        ''' </summary>
        Private Shared Sub Focus(gv As DevExpress.XtraGrid.Views.Grid.GridView, pk As Object)
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), GPI.IPK).PrimaryKey) = CInt(pk))
            Pump()
        End Sub

        <Fact>
        Public Sub EmailDevices_AnEditedCellIsSaved_AndTheTestSendsTheMessageToTheDeviceByEmail()
            ' A local SMTP peer receives whatever the device test sends. End Using disposes it
            ' even when an assertion fails.
            Using peer As New SmtpPeer
                ' Existing report settings are removed first. That leaves the report-master
                ' setting saved next, which points at the peer's port, as the one in force.
                EmailData.RemoveReportSettings()
                Saved(EmailSetting.DB, New EmailSetting With {.SettingType = NMApp.Misc.EmailSettingType.ReportMaster, .SMTPServer = "127.0.0.1",
                                                              .SMPTPort = peer.Port, .SMTPUserName = "", .AddressFrom = "venue@venue.example"})
                ' The e-mail output connection is the one the queued message must keep, as checked
                ' after the dialog closes.
                Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "mail out", .Target = NMApp.ConnectionTargets.Email, .ConnectionType = NMApp.ConnectionType.Email})
                Dim dev = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Duty manager", .DeviceAddress = "duty@venue.example",
                                                                          .DeviceType = NMApp.DeviceTypes.Email, .NMConnection_Parent = c})
                Dim f = Open(Of SelbeNor.frmEmailDevices)()
                Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
                ' Focus must be on the device's row, because both the cell edit and the send test
                ' act on the focused row.
                Focus(gv, dev.PrimaryKey)
                ' An edited cell is saved.
                gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("DeviceAddress"), "night@venue.example")
                ' No save button is clicked, so the cell edit alone must be written to the
                ' database.
                Assert.Equal("night@venue.example", ServiceDevice.DB.GetOneByPk(dev.PrimaryKey).DeviceAddress)
                Dim shown As Type = Nothing
                ' The send-test button opens a dialog. The handler records the dialog's type,
                ' types a message, sends it, pumps for three seconds so the send can finish,
                ' queues the same message for the service, and exits.
                Answering(Sub() Click(f, "BarSendTest"),
                          Sub(d)
                              shown = d.GetType
                              d.Controls.Find("tbMessage", True)(0).Text = "device test"
                              Click(d, "barSendmessage")
                              Pump(3000)
                              ' Queued for the service, the message keeps the e-mail output's connection.
                              Click(d, "BarAddToCustomMessageque")
                              Click(d, "barExit")
                          End Sub)
                ' The dialog must be the same device-test form that the next test opens directly.
                Assert.Equal(GetType(SelbeNor.frmDeviceTest_2019_04_13), shown)
                ' Single requires exactly one unfinished message for this device. It is deleted
                ' before the assertions, so a failed assertion leaves nothing in the queue.
                Dim queued = CustomMessage.DB.GetUnfinishedMessages().Single(Function(m) m.DeviceName = "Duty manager")
                CustomMessage.DB.Delete(queued)
                Assert.Equal(CInt(c.PrimaryKey), CInt(queued.NMConnection_Parent.PrimaryKey))
                ' The peer's received text must hold both the typed message and the address
                ' entered in the grid, so the send used the edited device record.
                Dim data = peer.NextMessage(10)
                Assert.NotNull(data)
                Assert.Contains("device test", data)
                Assert.Contains("night@venue.example", data)
            End Using
        End Sub

        <Fact>
        Public Sub DeviceTest_OpensTheOutputConnection_SendsToTheDevice_QueuesTheMessage_AndCloses()
            ' Port 0 lets the system choose a free port. Its number is read back from
            ' LocalEndpoint and becomes the connection's RemotePort.
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            Try
                ' The connection is an IP client aimed at the listener, so opening the port in the
                ' form makes the form connect to the test. A one-second retry wait keeps reconnect
                ' attempts short.
                Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "dect out", .Target = NMApp.ConnectionTargets.Dect,
                                                                     .ConnectionType = NMApp.ConnectionType.IP_Connection_Client, .IPAddress = "127.0.0.1",
                                                                     .RemotePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port, .RetryConnectwaitSecs = 1,
                                                                     .DectProtocolType = NMApp.Devices.DectProtocolTypes.KirkDect4080})
                Dim dev = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Bar phone", .DeviceAddress = "204",
                                                                          .DeviceType = NMApp.DeviceTypes.Dect, .NMConnection_Parent = c})
                Dim f = Show(New SelbeNor.frmDeviceTest_2019_04_13(dev))
                f.Controls.Find("tbMessage", True)(0).Text = "hello 204"
                ' The port must be opened before AcceptTcpClient, which blocks until the form
                ' connects.
                Click(f, "BarOpenPort")
                Using peer = l.AcceptTcpClient()
                    ' A five-second read timeout bounds the Read below, so a send that never
                    ' arrives fails the test instead of hanging it.
                    peer.ReceiveTimeout = 5000
                    Pump(500)
                    Click(f, "barSendmessage")
                    Pump(1000)
                    ' The buffer holds 100 bytes (indexes 0 to 99). One Read returns the n bytes
                    ' that have arrived, and they are decoded as ASCII.
                    Dim buf(99) As Byte
                    Dim n = peer.GetStream().Read(buf, 0, 100)
                    ' For address 204 and text "hello 204", the frame on the wire is "MSG,"
                    ' followed by the address, a comma, the text and a carriage return.
                    Assert.Equal("MSG,204,hello 204" & vbCr, Text.Encoding.ASCII.GetString(buf, 0, n))
                End Using
                ' The message can also be queued for the service, on the device's connection.
                Click(f, "BarAddToCustomMessageque")
                Dim queued = CustomMessage.DB.GetUnfinishedMessages().Single(Function(m) m.DeviceName = "Bar phone")
                CustomMessage.DB.Delete(queued)
                ' The queued message keeps the typed text and the device's address as separate
                ' fields.
                Assert.Equal("hello 204", queued.MessageInfo)
                Assert.Equal("204", queued.DeviceAddress)
                Assert.Equal(CInt(c.PrimaryKey), CInt(queued.NMConnection_Parent.PrimaryKey))
                ' The port is closed before Exit. After Exit the form may be either disposed or
                ' only hidden, and both pass.
                Click(f, "barCloseComport")
                Click(f, "barExit")
                Assert.True(f.IsDisposed OrElse Not f.Visible)
            Finally
                ' Stop runs in Finally, so the listening port is released even when the form never
                ' connected.
                l.Stop()
            End Try
        End Sub

        ''' <summary>An SMS gateway without its gateway settings has no output the test can open.</summary>
        <Fact>
        Public Sub DeviceTest_ForAConnectionWithNoOutput_OpensAndSaysConnectionNotFound()
            ' This SMS output is an IP client, but no gateway settings are saved for it, so the
            ' device test has no output to open.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "sms out", .Target = NMApp.ConnectionTargets.SMS_Output,
                                                                 .ConnectionType = NMApp.ConnectionType.IP_Connection_Client, .IPAddress = "127.0.0.1"})
            Dim dev = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Bar phone", .DeviceAddress = "204",
                                                                      .DeviceType = NMApp.DeviceTypes.SMS_Device, .NMConnection_Parent = c})
            Dim f = Show(New SelbeNor.frmDeviceTest_2019_04_13(dev))
            ' The three-second pump gives the form time to look for its output and write the
            ' result into the status bar.
            Pump(3000)
            Assert.Equal("Connection Not Found", Ctl(Of DevExpress.XtraBars.BarItem)(f, "BarStatus").Caption)
        End Sub

        <Fact>
        Public Sub IPOutputs_ListTheDevicesOfTheirType_AndAnAddedRowTakesIt()
            ' There is one connection per output target, and one device on each. With devtype set
            ' to IPNOTIFY, only the IP device should be listed.
            Dim ipc = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "sign board", .Target = NMApp.ConnectionTargets.IPOutput})
            Dim webc = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "web hook", .Target = NMApp.ConnectionTargets.WebOutput})
            Dim ip = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Board 1", .DeviceType = NMApp.DeviceTypes.IPNOTIFY, .NMConnection_Parent = ipc})
            Dim web = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Hook 1", .DeviceType = NMApp.DeviceTypes.WEBNOTIFY, .NMConnection_Parent = webc})
            Dim f As New SelbeNor.frmIPandWebOutputs
            ' devtype is set before Show, so the list loads already filtered to that type.
            f.devtype = NMApp.DeviceTypes.IPNOTIFY
            Show(f)
            Assert.True(HasRow(f, "ServiceDeviceBindingSource", ip))
            Assert.False(HasRow(f, "ServiceDeviceBindingSource", web))
            Click(f, "BarAdd")
            Dim added = Rows(Of ServiceDevice)(f, "ServiceDeviceBindingSource").Where(Function(r) r.IsNew).ToList()
            ' Exactly one new row is added, and its type is IPOutput rather than the IPNOTIFY
            ' value given to devtype.
            Assert.Equal({NMApp.DeviceTypes.IPOutput}, added.Select(Function(r) r.DeviceType).ToArray())
        End Sub

        <Fact>
        Public Sub IPOutputEdit_ShowsTheOutputItems_AndSavesTheConnection()
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "sign board", .Target = NMApp.ConnectionTargets.IPOutput,
                                                                 .ConnectionType = NMApp.ConnectionType.IP_Connection_Client, .IPAddress = "127.0.0.1"})
            ' The output item with NIndex 1 belongs to the connection, so the embedded
            ' output-items control must list it.
            Dim item = Saved(IPOutputItem.DB, New IPOutputItem With {.NIndex = 1, .NMConnection_Parent = c})
            Dim f = Show(New SelbeNor.frmIPOutputEdit(c))
            Assert.True(HasRow(Ctl(Of SelbeNor.UcOutputItems)(f, "UcOutputItems1"), "IPOutputItemBindingSource", item))
            ' The port is changed on the form's own bound connection object, not on c. This is why
            ' the saved value can only come from the form's save.
            Dim con = Rows(Of NMConnection)(f, "NMConnectionBindingSource").Single()
            con.RemotePort = 4001
            Click(f, "BarSave")
            Assert.Equal(4001, NMConnection.DB.GetOneByPk(c.PrimaryKey).RemotePort)
        End Sub

    End Class

End Namespace
