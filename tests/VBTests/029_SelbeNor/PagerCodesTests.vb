Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The pager codes chosen in the pager connection editor are saved, read back with the site's
    ''' pager settings and go out with a page sent through that connection from the Pagers screen.
    ''' </summary>
    <Collection("DAL database")>
    Public Class PagerCodesTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Two pager connections exist, so the test has to pick the coded one in the dialog that
        ''' "Delete messages" opens. It then reads what a TCP peer receives when the message is
        ''' sent.
        ''' </summary>
        <Fact>
        Public Sub PagerConnectionEdit_SavedCodesGoOutWithThePage()
            ' Port 0 lets the operating system choose a free port. The coded connection reads that
            ' port back from LocalEndpoint, so it points at this listener.
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            ' Each connection this helper saves is an IP client pager connection to loopback, with
            ' a one-second retry wait and a fresh CPSetting of its own.
            Dim pager = Function(name As String, port As Integer) Saved(NMConnection.DB, New NMConnection With {.DeviceName = name & SiteData.Tag, .Target = NMApp.ConnectionTargets.Pager,
                            .ConnectionType = NMApp.ConnectionType.IP_Connection_Client, .IPAddress = "127.0.0.1", .RemotePort = port, .RetryConnectwaitSecs = 1,
                            .CPSetting_Parent = Saved(CPSetting.DB, New CPSetting)})
            ' A second pager transmitter on the site, so the Pagers screen offers a choice of connection.
            Saved(PagerConSetting.DB, New PagerConSetting With {.NMConnection_Parent = pager("pg other", 1)})
            ' Only this connection targets the listener's port; the other one uses port 1, where
            ' nothing in the test listens.
            Dim c = pager("pg coded", CType(l.LocalEndpoint, Net.IPEndPoint).Port)
            ' ps is deleted in the Finally block only when the helper returned one.
            Dim ps = SaveCodesInPagerEditor(c)
            ' sent stays Nothing if the dialog never connects, and then the final assertion fails.
            Dim sent As String = Nothing
            Try
                ' The expected line begins with this device's address.
                Dim dev = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "P" & SiteData.Tag, .DeviceAddress = "21", .DeviceType = NMApp.DeviceTypes.Pager, .NMConnection_Parent = c})
                Dim p = Open(Of SelbeNor.frmPagers)()
                ' Finds the device's index in the bound list by primary key, then turns that index
                ' into a grid row handle to focus.
                p.GV.FocusedRowHandle = p.GV.GetRowHandle(Rows(Of ServiceDevice)(p, "ServiceDeviceBindingSource").FindIndex(Function(x) CInt(x.PrimaryKey) = CInt(dev.PrimaryKey)))
                Pump()
                Answering(Sub() Click(p, "BarDeleteMessages"), Sub(d)
                                                                    ' The lookup value is taken from the dialog's own
                                                                    ' connection list, matched by primary key against
                                                                    ' the coded connection.
                                                                    Ctl(Of DevExpress.XtraEditors.LookUpEdit)(d, "nmLookup").EditValue = Rows(Of NMConnection)(d, "NMConnectionBindingSource").Single(Function(x) CInt(x.PrimaryKey) = CInt(c.PrimaryKey))
                                                                    Click(d, "BarOpenPort")
                                                                    ' Waits up to five seconds, pumping in 100 ms steps,
                                                                    ' for the dialog to connect to the listener.
                                                                    Dim until = Now.AddSeconds(5)
                                                                    While Not l.Pending AndAlso Now < until
                                                                        Pump(100)
                                                                    End While
                                                                    ' If nothing connected, the dialog is closed and
                                                                    ' sent stays Nothing.
                                                                    If Not l.Pending Then d.Close() : Return
                                                                    Using peer = l.AcceptTcpClient()
                                                                        ' The five-second receive timeout bounds the
                                                                        ' blocking Read below if nothing is written.
                                                                        peer.ReceiveTimeout = 5000
                                                                        Pump(300)
                                                                        Click(d, "barSendmessage")
                                                                        ' One Read takes whatever has arrived, up to 200
                                                                        ' bytes, and only the count it returns is decoded as
                                                                        ' ASCII.
                                                                        Dim buf(199) As Byte
                                                                        sent = Text.Encoding.ASCII.GetString(buf, 0, peer.GetStream().Read(buf, 0, 200))
                                                                    End Using
                                                                    Click(d, "barCloseComport")
                                                                    d.Close()
                                                                End Sub)
            Finally
                ' Stops the listener and removes the saved pager settings even when the dialog or
                ' an assertion fails.
                l.Stop()
                If ps IsNot Nothing Then PagerConSetting.DB.Delete(ps)
            End Try
            ' The whole received text must match, including the trailing carriage return.
            Assert.Equal("21,2,2,1,0,333333333333" & vbCr, sent)
        End Sub

    End Class

End Namespace
