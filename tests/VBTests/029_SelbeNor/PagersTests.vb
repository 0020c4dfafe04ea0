Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Settings &amp; Devices > "Pagers": only a pager no user holds can be deleted, and an edited
    ''' name is saved without touching who holds the pager.
    ''' </summary>
    <Collection("DAL database")>
    Public Class PagersTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' One pager is held by a user and one is held by nobody. The held one is renamed in the
        ''' grid and then read back from the database.
        ''' </summary>
        <Fact>
        Public Sub Pagers_DeleteOnlyAnUnassignedPager_AndAnEditKeepsItsHolder()
            ' Pager A is held by this user, so Delete is expected to be disabled while A is
            ' focused.
            Dim holder = Saved(NMUser.DB, New NMUser With {.NMUserName = "p" & SiteData.Tag, .Password = "x", .AccessLevel = NMApp.AccessLevels.Standard_Read_Only})
            Dim held = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "A" & SiteData.Tag, .DeviceAddress = "11", .DeviceType = NMApp.DeviceTypes.Pager, .NMUser_Parent = holder})
            Dim free = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "B" & SiteData.Tag, .DeviceAddress = "12", .DeviceType = NMApp.DeviceTypes.Pager})
            Dim f = Open(Of SelbeNor.frmPagers)()
            Dim lst = Rows(Of ServiceDevice)(f, "ServiceDeviceBindingSource")
            ' focus finds the device's index in the bound list by primary key and converts it to a
            ' row handle. It then pumps so the screen can react to the new focus, for example by
            ' enabling or disabling Delete.
            Dim focus = Sub(d As ServiceDevice)
                            f.GV.FocusedRowHandle = f.GV.GetRowHandle(lst.FindIndex(Function(x) CInt(x.PrimaryKey) = CInt(d.PrimaryKey)))
                            Pump()
                        End Sub
            ' The Delete item is fetched once; its Enabled state is read again after each focus
            ' change.
            Dim delete = Ctl(Of DevExpress.XtraBars.BarItem)(f, "BarDelete")

            focus(held)
            Assert.False(delete.Enabled)
            ' The cell is edited through the grid view, as a user would edit it. The pump that
            ' follows lets the screen handle the change before the database is read.
            f.GV.SetRowCellValue(f.GV.FocusedRowHandle, f.GV.Columns("DeviceName"), "Renamed")
            Pump()
            ' Reads the pager from the database rather than the grid, so the checks see what was
            ' stored.
            Dim db = ServiceDevice.DB.GetServiceDevicesByType(NMApp.DeviceTypes.Pager).First(Function(x) CInt(x.PrimaryKey) = CInt(held.PrimaryKey))
            Assert.Equal("Renamed", db.DeviceName)
            ' The rename must leave the holder link unchanged.
            Assert.Equal(CInt(holder.PrimaryKey), CInt(db.NMUser_Parent.PrimaryKey))

            ' This pager has no NMUser_Parent, so Delete is expected to be enabled.
            focus(free)
            Assert.True(delete.Enabled)
        End Sub

        ''' <summary>
        ''' "Delete messages" and "Update pager time" send their fixed text to the pager through its
        ''' pager connection, here a TCP peer.
        ''' </summary>
        <Theory>
        <InlineData("BarDeleteMessages")>
        <InlineData("BarUpdatePGDate")>
        Public Sub PagerConfig_SendsItsTextToThePagerOverItsConnection(bar As String)
            ' Port 0 gives a free loopback port; the saved connection is pointed at it.
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            Try
                Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "pager tx", .Target = NMApp.ConnectionTargets.Pager,
                                                                     .ConnectionType = NMApp.ConnectionType.IP_Connection_Client, .IPAddress = "127.0.0.1",
                                                                     .RemotePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port, .RetryConnectwaitSecs = 1,
                                                                     .CPSetting_Parent = Saved(CPSetting.DB, New CPSetting)})
                ' Unlike the pager codes test, no connection is picked in the dialog here.
                Saved(PagerConSetting.DB, New PagerConSetting With {.NMConnection_Parent = c})
                Dim dev = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "P" & SiteData.Tag, .DeviceAddress = "21", .DeviceType = NMApp.DeviceTypes.Pager, .NMConnection_Parent = c})
                Dim f = Open(Of SelbeNor.frmPagers)()
                f.GV.FocusedRowHandle = f.GV.GetRowHandle(Rows(Of ServiceDevice)(f, "ServiceDeviceBindingSource").FindIndex(Function(x) CInt(x.PrimaryKey) = CInt(dev.PrimaryKey)))
                Pump()
                ' All three values are set inside the dialog handler and checked after it returns.
                Dim sent As String = Nothing, shown As String = Nothing, status As String = Nothing
                Answering(Sub() Click(f, bar), Sub(d)
                                                   Click(d, "BarOpenPort")
                                                   Dim until = Now.AddSeconds(5)
                                                   While Not l.Pending AndAlso Now < until
                                                       Pump(100)
                                                   End While
                                                   ' The status caption is captured before the
                                                   ' connection check, so a failed connect can report
                                                   ' it in the assertion message.
                                                   status = Ctl(Of DevExpress.XtraBars.BarItem)(d, "BarStatus").Caption
                                                   If Not l.Pending Then d.Close() : Return
                                                   Using peer = l.AcceptTcpClient()
                                                       peer.ReceiveTimeout = 5000
                                                       Pump(300)
                                                       ' The text the dialog shows is read before sending;
                                                       ' it must later appear inside what the peer
                                                       ' received.
                                                       shown = d.Controls.Find("lbMessage", True)(0).Text
                                                       Click(d, "barSendmessage")
                                                       ' Gives the dialog a second to write before the
                                                       ' blocking Read.
                                                       Pump(1000)
                                                       Dim buf(199) As Byte
                                                       sent = Text.Encoding.ASCII.GetString(buf, 0, peer.GetStream().Read(buf, 0, 200))
                                                   End Using
                                                   Click(d, "barCloseComport")
                                                   d.Close()
                                               End Sub)
                ' sent is Nothing only when no connection arrived, and then the message carries
                ' the dialog's status caption.
                Assert.True(sent IsNot Nothing, "no connection from the pager dialog: " & status)
                ' "Delete messages" shows a fixed text. "Update pager time" is checked only by its
                ' "TIME " prefix.
                If bar = "BarDeleteMessages" Then
                    Assert.Equal("333333333333", shown)
                Else
                    Assert.StartsWith("TIME ", shown)
                End If
                ' Whatever the dialog showed must be part of the bytes that went over TCP.
                Assert.Contains(shown, sent)
            Finally
                l.Stop()
            End Try
        End Sub

        ''' <summary>The pager connection editor saves the connection with its pager settings and reports OK to the list.</summary>
        <Fact>
        Public Sub PagerConnectionEdit_SavesTheConnectionAndItsPagerSettings()
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "pg" & SiteData.Tag, .Target = NMApp.ConnectionTargets.Pager,
                                                                 .ConnectionType = NMApp.ConnectionType.IP_Connection_Client, .IPAddress = "127.0.0.1"})
            ' The editor is created and given its object directly, not opened from a list.
            Dim f As New SelbeNor.frmPagerConnectionEdit
            f.SetObject(c)
            Show(f)
            ' The port is changed on the bound object after the form has it, so Save must store
            ' the object's current value.
            c.RemotePort = 4321
            Click(f, "BarSave")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Assert.Equal(4321, NMConnection.DB.GetOneByPk(c.PrimaryKey).RemotePort)
            ' Save is expected to create a PagerConSetting for the connection; the test deletes it
            ' once its existence is checked.
            Dim ps = PagerConSetting.DB.GetPagerConSetting(c)
            Assert.NotNull(ps)
            PagerConSetting.DB.Delete(ps)
        End Sub

        <Fact>
        Public Sub PagerConnectionEdit_SerialTypeShowsTheSerialSettings()
            Dim f As New SelbeNor.frmPagerConnectionEdit
            ' This connection is never saved; the Serial type alone must make the CPSetting item
            ' visible.
            f.SetObject(New NMConnection With {.DeviceName = "pg" & SiteData.Tag, .Target = NMApp.ConnectionTargets.Pager, .ConnectionType = NMApp.ConnectionType.Serial})
            Show(f)
            ' Always is the layout visibility that shows the item.
            Assert.Equal(DevExpress.XtraLayout.Utils.LayoutVisibility.Always, Ctl(Of DevExpress.XtraLayout.LayoutControlItem)(f, "ItemForCPSetting_Parent").Visibility)
        End Sub

    End Class

End Namespace
