Imports System.Net
Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Settings &amp; Devices "Moblie App Devices" and "Mobile Phones": edits are saved under the
    ''' screen's device type; a free app device is deallocated, one in use is not; diagnostics run
    ''' against the device's connection, and the test call is posted to the push server.
    ''' </summary>
    <Collection("DAL database")>
    Public Class MobileScreenTests
        Inherits MzScreenTestBase

        ''' <summary>
        ''' Saves a MobileApp connection on loopback that uses the given port for both push and
        ''' heartbeat. Tests pass a free port so that an HttpListener can bind to it.
        ''' </summary>
        Private Function MobileConnection(port As Integer) As NMConnection
            Return Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Push " & SiteData.Tag, .Target = NMApp.ConnectionTargets.MobileApp,
                                                               .IPAddress = "127.0.0.1", .MobileAppPushNotificationPort = port, .MobileAppHeartbeatPort = port})
        End Function

        ''' <summary>
        ''' Saves a MobileApp device with number 5, user id u5 and token tok5, the values that
        ''' deallocation must clear. A holder user marks the device as in use, and con ties it to a
        ''' connection.
        ''' </summary>
        Private Function AppDevice(name As String, Optional con As NMConnection = Nothing, Optional holder As NMUser = Nothing) As ServiceDevice
            Return Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = name & SiteData.Tag, .DeviceAddress = "7" & SiteData.Tag, .DeviceType = NMApp.DeviceTypes.MobileApp,
                                                                  .DeviceNumber = 5, .AppUserId = "u5", .AppDeviceToken = "tok5", .NMConnection_Parent = con, .NMUser_Parent = holder})
        End Function

        ''' <summary>
        ''' Reading back through GetServiceDevicesByType also shows that the edited device is still
        ''' stored as a MobileApp device.
        ''' </summary>
        <Fact>
        Public Sub MobileApps_AnEditedDeviceIsSaved()
            Dim d = AppDevice("App")
            Dim f = Open(Of SelbeNor.frmMobileApps)()
            EditCell(Grid(f), d.PrimaryKey, "DeviceName", "Floor tablet")
            Dim back = ServiceDevice.DB.GetServiceDevicesByType(NMApp.DeviceTypes.MobileApp).Single(Function(x) CInt(x.PrimaryKey) = CInt(d.PrimaryKey))
            Assert.Equal("Floor tablet", back.DeviceName)
        End Sub

        <Fact>
        Public Sub MobileApps_DeallocateClearsAFreeDevice_AndRefusesOneInUse()
            ' This user holds inUse. The free device has no holder.
            Dim holder = Saved(NMUser.DB, New NMUser With {.NMUserName = "m" & SiteData.Tag, .Password = "x", .AccessLevel = NMApp.AccessLevels.Standard_Read_Only})
            Dim inUse = AppDevice("Held", holder:=holder)
            Dim free = AppDevice("Free")
            Dim f = Open(Of SelbeNor.frmMobileApps)()
            ' Re-reads a device from the database by key, so each assertion sees what was stored
            ' and not the screen's copy.
            Dim stored = Function(d As ServiceDevice) ServiceDevice.DB.GetServiceDevicesByType(NMApp.DeviceTypes.MobileApp).Single(Function(x) CInt(x.PrimaryKey) = CInt(d.PrimaryKey))
            Dim said As String = Nothing
            ' Builds a dialog handler for a given button. It reads the private msgbox_text field
            ' by reflection; the ?. gives Nothing when the window has no such field. It keeps the
            ' text in said and then clicks the button.
            Dim answer = Function(button As String) CType(Sub(m As Form)
                                                                said = CStr(m.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(m))
                                                                CalviLioTests.DialogAnswer.Click(m, button)
                                                            End Sub, Action(Of Form))

            ' A held device is refused with a message answered OK. The unchanged token shows that
            ' nothing was cleared.
            Grid(f).FocusedRowHandle = Handle(Grid(f), inUse.PrimaryKey)
            Answering(Sub() Click(f, "BarDeallocate"), answer("OK"))
            Assert.Contains("must be logged off", said)
            Assert.Equal("tok5", stored(inUse).AppDeviceToken)

            ' A free device is deallocated after the user answers Yes. If(x, "") lets a Nothing
            ' and an empty string both pass as cleared.
            Grid(f).FocusedRowHandle = Handle(Grid(f), free.PrimaryKey)
            Answering(Sub() Click(f, "BarDeallocate"), answer("Yes"))
            Dim back = stored(free)
            Assert.Equal(0, CInt(back.DeviceNumber))
            Assert.Equal("", If(back.AppUserId, ""))
            Assert.Equal("", If(back.AppDeviceToken, ""))
        End Sub

        ''' <summary>
        ''' The device's connection is saved disabled, so the conn.enabled check has something to
        ''' fix.
        ''' </summary>
        <Fact>
        Public Sub MobileApps_DiagnoseChecksTheDevicesConnection_AndAppliesAFixOnlyOnYes()
            Dim con = MobileConnection(TestSockSettings.FreePort())
            con.Enabled = False
            NMConnection.DB.SaveObject(con)
            Dim d = AppDevice("Diag", con)
            Dim f = Open(Of SelbeNor.frmMobileApps)()
            Grid(f).FocusedRowHandle = Handle(Grid(f), d.PrimaryKey)
            Pump()
            Dim picked As NMConnection = Nothing
            ' Focuses the conn.enabled row in the diagnostics grid so that Fix acts on that check.
            ' First throws if the run produced no such check.
            Dim focusDisabledCheck = Sub(w As Form)
                                         Dim gv = Grid(w, "gvChecks")
                                         gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CType(gv.GetRow(i), ServiceFuncs.MobileDiagnostics.MobileCheck).Id = "conn.enabled")
                                         Pump()
                                     End Sub
            Answering(Sub() Click(f, "BarDiagnose"), Sub(w)
                                                         picked = TryCast(Ctl(Of DevExpress.XtraEditors.LookUpEdit)(w, "lueConnection").EditValue, NMConnection)
                                                         Click(w, "barRun")
                                                         focusDisabledCheck(w)
                                                         ' Answering No must leave the connection disabled in
                                                         ' the database.
                                                         Answering(Sub() Click(w, "barFix"), Sub(m) CalviLioTests.DialogAnswer.Click(m, "No"))
                                                         Assert.False(NMConnection.DB.GetOneByPk(con.PrimaryKey).Enabled)
                                                         ' Yes confirms the fix. The OK handler answers the
                                                         ' message that follows it, and closing the window
                                                         ' lets the outer click return.
                                                         Answering(Sub() Click(w, "barFix"), Sub(m) CalviLioTests.DialogAnswer.Click(m, "Yes"), Sub(m) CalviLioTests.DialogAnswer.Click(m, "OK"))
                                                         w.Close()
                                                     End Sub)
            Assert.Equal(CInt(con.PrimaryKey), CInt(picked.PrimaryKey))
            Assert.True(NMConnection.DB.GetOneByPk(con.PrimaryKey).Enabled)
        End Sub

        ''' <summary>
        ''' Clicking Send with no notification chosen must only show the prompt. With the fields
        ''' filled, it must post to the push port of the connection.
        ''' </summary>
        <Fact>
        Public Sub TestMobileApp_AsksForANotificationFirst_ThenPostsTheTestCall()
            Dim port = TestSockSettings.FreePort()
            Dim con = MobileConnection(port)
            Dim d = AppDevice("Test", con)
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Z" & SiteData.Tag})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "Drinks" & SiteData.Tag, .EventType = NMApp.service.EventTypes.Call})
            Dim f = Show(New SelbeNor.frmTestMobileApp(con))
            Dim said As String = Nothing
            Answering(Sub() Click(f, "barSendmessage"), Sub(m)
                                                            said = CStr(m.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(m))
                                                            CalviLioTests.DialogAnswer.Click(m, "OK")
                                                        End Sub)
            Assert.Equal("please choose a notification", said)

            ' HttpListener needs the prefix to end with "/". The listener binds the same port the
            ' connection was saved with.
            Using server As New HttpListener
                server.Prefixes.Add("http://127.0.0.1:" & port & "/")
                server.Start()
                ' The context is awaited before the click, so a request arriving during the click
                ' is still captured.
                Dim got = server.GetContextAsync()
                Dim oo = Rows(Of NMLogic.LogicServiceFuncs.OutputObject)(f, "OutpuObjectBindingSource").Single()
                oo.Notifyevent = ne
                oo.Zone = z
                oo.ServiceDevice = d
                Click(f, "barSendmessage")
                ' The post may only happen while the form processes messages, so the loop keeps
                ' pumping until the request arrives or 10 seconds pass.
                Dim until = Now.AddSeconds(10)
                While Not got.IsCompleted AndAlso Now < until
                    Pump(100)
                End While
                Assert.True(got.IsCompleted)
                Assert.Equal("/api/PushNotification/SendNotification", got.Result.Request.Url.AbsolutePath)
                ' Closing the response completes the client's request before the listener is
                ' disposed.
                got.Result.Response.Close()
            End Using
        End Sub

        ''' <summary>
        ''' After the prompt, Send must still be enabled so that the user can choose a notification
        ''' and send again.
        ''' </summary>
        <Fact>
        Public Sub TestMobileApp_SendStaysEnabledAfterAskingForANotification()
            Dim f = Show(New SelbeNor.frmTestMobileApp(MobileConnection(TestSockSettings.FreePort())))
            Answering(Sub() Click(f, "barSendmessage"), Sub(m) CalviLioTests.DialogAnswer.Click(m, "OK"))
            Assert.True(Ctl(Of DevExpress.XtraBars.BarItem)(f, "barSendmessage").Enabled)
        End Sub

        <Fact>
        Public Sub MobilePhones_AnAddedPhoneIsSavedAsAPhone()
            Dim f = Open(Of SelbeNor.frmMoblePhones)()
            Click(f, "BarAdd")
            Dim gv = Grid(f)
            ' The added row is taken to be the last one. The address and name are typed into its
            ' cells.
            gv.FocusedRowHandle = gv.RowCount - 1
            gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("DeviceAddress"), "3" & SiteData.Tag)
            gv.SetRowCellValue(gv.FocusedRowHandle, gv.Columns("DeviceName"), "Phone " & SiteData.Tag)
            Dim added = Rows(Of ServiceDevice)(f, "ServiceDeviceBindingSource").Last()
            Try
                ' IsNew False means the row was written, and GetServiceDevicesByType(Phone) shows
                ' that it was written as a phone.
                Assert.False(added.IsNew)
                Assert.Contains(ServiceDevice.DB.GetServiceDevicesByType(NMApp.DeviceTypes.Phone), Function(x) CInt(x.PrimaryKey) = CInt(added.PrimaryKey))
            Finally
                ' Deletes the phone only if it was saved.
                If Not added.IsNew Then ServiceDevice.DB.Delete(added)
            End Try
        End Sub

    End Class

End Namespace
