Imports DAL.OBJ
Imports Xunit

Namespace DALTests

    ''' <summary>
    ''' Rows of the main tables saved, read back, updated and deleted through DAL.OBJ.&lt;X&gt;.DB, as
    ''' the programs do, against the SQL Server stand-in.
    ''' </summary>
    <Collection("DAL database")>
    Public Class TableRowTests
        Inherits SavedRowsRemoved

        Private Function NewUser(name As String) As NMUser
            Return Saved(NMUser.DB, New NMUser With {.Name = name, .EmailAddress = name & "@venue.example", .DeviceAddress = "0400111222", .Password = "pw"})
        End Function

        <Fact>
        Public Sub Zone_SavedReadUpdatedAndDeletedUnderItsNameColumn()
            ' The zone's Venue_Parent must be a venue that is already saved, so the venue is saved
            ' first.
            Dim v = Saved(Venue.DB, New Venue With {.DisplayName = "Main Floor"})
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Bar Area", .ZoneNumber = 4, .Venue_Parent = v})
            ' The key is only filled in by the save, so a positive key shows the row was inserted.
            Assert.True(CInt(z.PrimaryKey) > 0)

            Dim back = Zone.DB.GetOneByPk(z.PrimaryKey)
            Assert.Equal("Bar Area", back.DisplayName)
            Assert.Equal(4, back.ZoneNumber)
            ' ShortName was never set, yet "Bar" is expected from the display name "Bar Area".
            Assert.Equal("Bar", back.ShortName)

            back.DisplayName = "Lounge"
            ' Zone.Prop.ZoneName selects the column behind DisplayName. Only that one property is
            ' written, and the read-back confirms it landed.
            Zone.DB.SaveObjectOneProperty(back, Zone.Prop.ZoneName)
            Assert.Equal("Lounge", Zone.DB.GetOneByPk(z.PrimaryKey).DisplayName)

            Zone.DB.Delete(back)
            ' After the delete, reading by the old key is expected to give Nothing rather than
            ' fail.
            Assert.Null(Zone.DB.GetOneByPk(z.PrimaryKey))
        End Sub

        <Fact>
        Public Sub GetOneByParent_FiltersOnTheParentKeyAndTakesTheTopRow()
            Dim a = Saved(Venue.DB, New Venue With {.DisplayName = "North"})
            Dim b = Saved(Venue.DB, New Venue With {.DisplayName = "South"})
            ' The three zones give North one child and South two, so the parent filter has a
            ' choice between rows.
            Saved(Zone.DB, New Zone With {.DisplayName = "North Bar", .Venue_Parent = a})
            Saved(Zone.DB, New Zone With {.DisplayName = "South Bar", .Venue_Parent = b})
            Saved(Zone.DB, New Zone With {.DisplayName = "South Deck", .Venue_Parent = b})

            Dim z = Zone.DB.GetOneByParent(Zone.Prop.Venue_Parent, b)
            ' Either South zone passes, so the test does not depend on which row comes out on top.
            Assert.StartsWith("South", z.DisplayName)
            ' A parent key with no zones under it is expected to give Nothing.
            Assert.Null(Zone.DB.GetOneByParent(Zone.Prop.Venue_Parent, New Venue With {.PrimaryKey = 99999}))
        End Sub

        <Fact>
        Public Sub NMUser_ColumnsUnderTheirOwnNames_AndDeletingTheUserRemovesItsAvailabilityRow()
            Dim u = NewUser("amy")
            Dim back = NMUser.DB.GetOneByPk(u.PrimaryKey)
            Assert.Equal("amy", back.Name)
            Assert.Equal("amy@venue.example", back.EmailAddress)
            Assert.Equal("0400111222", back.DeviceAddress)

            back.EmailAddress = "amy@bar.example"
            ' NMUser.Prop.Email names the column behind EmailAddress, and only that column is
            ' written.
            NMUser.DB.SaveObjectOneProperty(back, NMUser.Prop.Email)
            Assert.Equal("amy@bar.example", NMUser.DB.GetOneByPk(u.PrimaryKey).EmailAddress)

            ' An availability row is tied to the user so the delete below can be checked to remove
            ' it.
            UserAvailUpdate.DB.SaveObject(New UserAvailUpdate With {.NMUser_Parent = u, .LoginStatus = NMApp.Users.LoginStatus.Logged_Out})
            Assert.NotNull(UserAvailUpdate.DB.GetUserAvailUpdateSimple(u))
            NMUser.DB.Delete(u)
            Assert.Null(NMUser.DB.GetOneByPk(u.PrimaryKey))
            ' After the user is deleted, the availability row found by that user is expected to be
            ' gone as well.
            Assert.Null(UserAvailUpdate.DB.GetUserAvailUpdateSimple(u))
        End Sub

        <Fact>
        Public Sub UserAvailUpdate_ReadWithItsUserAndDeviceJoined_UpdatedByAnActionQuery()
            Dim u = NewUser("ben")
            Dim sd = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Pager 7", .DeviceType = NMApp.DeviceTypes.Pager, .DeviceAddress = "7"})
            ' The availability row joins both a saved user and a saved device, so the read-back
            ' can check names from each.
            Dim uau = Saved(UserAvailUpdate.DB, New UserAvailUpdate With {.NMUser_Parent = u, .ServiceDevice_Parent = sd, .LoginStatus = NMApp.Users.LoginStatus.Login_Pending})

            Dim back = UserAvailUpdate.DB.GetUserAvailUpdate(u)
            ' CInt is applied to both keys so they compare as integers, whatever type PrimaryKey
            ' holds.
            Assert.Equal(CInt(uau.PrimaryKey), CInt(back.PrimaryKey))
            Assert.Equal("ben", back.NMUser_Parent.Name)
            Assert.Equal("Pager 7", back.ServiceDevice_Parent.DeviceName)
            Assert.Equal(NMApp.Users.LoginStatus.Login_Pending, back.LoginStatus)

            ' The login status is changed by user alone, not through a loaded row, and the simple
            ' read shows the new value.
            UserAvailUpdate.DB.UpdateLoginStatus(u, NMApp.Users.LoginStatus.Logged_In)
            Assert.Equal(NMApp.Users.LoginStatus.Logged_In, UserAvailUpdate.DB.GetUserAvailUpdateSimple(u).LoginStatus)

            UserAvailUpdate.DB.Delete(back)
            Assert.Null(UserAvailUpdate.DB.GetUserAvailUpdateSimple(u))
        End Sub

        <Fact>
        Public Sub ServiceDevice_AssignedUserReadThroughTheJoin_ReleasedAndDeleted()
            Dim u = NewUser("cat")
            Dim sd = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "Dect 12", .DeviceType = NMApp.DeviceTypes.Dect, .DeviceAddress = "12", .IgnoreOnlineStatus = True})
            ' Assigns the user to the device and saves. The checks below expect the device to be
            ' allocated, named for "cat" and missing from the available list.
            sd.SetUserandSave(u)

            Dim back = ServiceDevice.DB.GetServiceDevice(sd.PrimaryKey)
            Assert.Equal("Dect 12", back.DeviceName)
            Assert.Equal(NMApp.DeviceTypes.Dect, back.DeviceType)
            Assert.True(back.IgnoreOnlineStatus)
            Assert.True(back.IsAllocated)
            Assert.Equal("cat", back.Username)
            ' Looking up the user's Dect device must find this same device.
            Assert.Equal(CInt(sd.PrimaryKey), CInt(ServiceDevice.DB.GetDectServiceDevice(u).PrimaryKey))
            Assert.DoesNotContain(ServiceDevice.DB.GetAvailableDevices(), Function(d) d.PrimaryKey = sd.PrimaryKey)

            ' The user availability check finds devices by key through the same service.
            Dim finder As UserAvailable.IServiceDeviceFinder = ServiceDevice.DB
            Assert.Equal("Dect 12", finder.GetServiceDevice(0, sd.PrimaryKey).DeviceName)

            ' Clearing by user and device type frees the device, so it shows up in the available
            ' list again.
            ServiceDevice.DB.ClearDeviceUser(u, NMApp.DeviceTypes.Dect)
            Assert.False(ServiceDevice.DB.GetServiceDevice(sd.PrimaryKey).IsAllocated)
            Assert.Contains(ServiceDevice.DB.GetAvailableDevices(), Function(d) d.PrimaryKey = sd.PrimaryKey)

            ' back was read while the device was still assigned, and AllowDelete refuses it. The
            ' row is then removed through Delete on sd.
            Assert.False(ServiceDevice.DB.AllowDelete(back).Allow)
            ServiceDevice.DB.Delete(sd)
            Assert.Null(ServiceDevice.DB.GetServiceDevice(sd.PrimaryKey))
        End Sub

        <Fact>
        Public Sub NotifyEvent_SavedReadUpdatedAndDeleted()
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Service", .Identifier = "SV"})
            Dim back = NotifyEvent.DB.GetOneByPk(ne.PrimaryKey)
            Assert.Equal("Service", back.DisplayName)
            Assert.Equal("SV", back.Identifier)

            back.DisplayName = "Hand Pay"
            ' SaveObject on a row that already exists returns True and updates it in place.
            Assert.True(NotifyEvent.DB.SaveObject(back))
            Assert.Equal("Hand Pay", NotifyEvent.DB.GetOneByPk(ne.PrimaryKey).DisplayName)

            NotifyEvent.DB.Delete(back)
            Assert.Null(NotifyEvent.DB.GetOneByPk(ne.PrimaryKey))
        End Sub

        <Fact>
        Public Sub NMConnection_TimingSettingsKeptUnderTheirColumns()
            ' Each timing value is distinct (2500, 120, 15), so a value read back from the wrong
            ' column would fail the checks.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Pager base", .IPAddress = "127.0.0.1", .RemotePort = 4001, .TimeoutMS = 2500, .RegularWaitSecs = 120, .RetryConnectwaitSecs = 15})
            Dim back = NMConnection.DB.GetOneByPk(c.PrimaryKey)
            Assert.Equal("Pager base", back.DeviceName)
            Assert.Equal(4001, back.RemotePort)
            Assert.Equal(2500, back.TimeoutMS)
            Assert.Equal(120, back.RegularWaitSecs)
            Assert.Equal(15, back.RetryConnectwaitSecs)

            back.RegularWaitSecs = 300
            ' Prop.RegularConnectSeconds selects the column behind RegularWaitSecs, and 120
            ' becomes 300.
            NMConnection.DB.SaveObjectOneProperty(back, NMConnection.Prop.RegularConnectSeconds)
            Assert.Equal(300, NMConnection.DB.GetOneByPk(c.PrimaryKey).RegularWaitSecs)

            NMConnection.DB.Delete(back)
            Assert.Null(NMConnection.DB.GetOneByPk(c.PrimaryKey))
        End Sub

        <Fact>
        Public Sub CurrentMessage_SavedOnlyWhenComplete_ReadUpdatedAndDeleted()
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Pit"})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Jackpot", .Identifier = "JP"})
            ' The received time is fixed to whole seconds so it can be compared exactly after the
            ' round trip.
            Dim received = New Date(2026, 3, 4, 10, 30, 0)
            Dim cm As New CurrentMessage With {.Machine_IDString = "1207", .Zone_Parent = z, .ZPObject = z, .Time_Received = received, .MemberName = "J Smith"}
            ' Without NotifyEvent_Parent the save returns False. The message stays new, so it has
            ' no key yet.
            Assert.False(CurrentMessage.DB.SaveObject(cm))
            Assert.True(cm.IsNew)

            cm.NotifyEvent_Parent = ne
            Saved(CurrentMessage.DB, cm)
            ' The read covers the received time, and Single by key ignores any other messages it
            ' returns.
            Dim back = CurrentMessage.DB.GetCurrentMessages(received).Single(Function(m) m.PrimaryKey = cm.PrimaryKey)
            Assert.Equal("1207", back.Machine_IDString)
            Assert.Equal("J Smith", back.MemberName)
            Assert.Equal(received, back.Time_Received)

            back.MemberName = "J Smyth"
            ' Prop.MemberName writes only the member name.
            CurrentMessage.DB.SaveObjectOneProperty(back, CurrentMessage.Prop.MemberName)
            Assert.Equal("J Smyth", CurrentMessage.DB.GetOneByPk(cm.PrimaryKey).MemberName)

            CurrentMessage.DB.Delete(back)
            Assert.Null(CurrentMessage.DB.GetOneByPk(cm.PrimaryKey))
        End Sub

        <Fact>
        Public Sub CMRemove_CancelSourceKeptUnderItsSourceColumn()
            ' CancellingUser_ID is a bare number here, with no user row behind it.
            Dim r = Saved(CMRemove.DB, New CMRemove With {.CancelSource = NMApp.Misc.CancelSources.User, .CancellingUser_ID = 12, .Definition = "Served"})
            Dim back = CMRemove.DB.GetOneByPk(r.PrimaryKey)
            Assert.Equal(NMApp.Misc.CancelSources.User, back.CancelSource)
            Assert.Equal(12, back.CancellingUser_ID)
            Assert.Equal("Served", back.Definition)

            back.CancelSource = NMApp.Misc.CancelSources.Mobileapp
            ' Changing the cancel source from User to Mobileapp and saving only that property must
            ' survive the read-back.
            CMRemove.DB.SaveObjectOneProperty(back, CMRemove.Prop.CancelSource)
            Assert.Equal(NMApp.Misc.CancelSources.Mobileapp, CMRemove.DB.GetOneByPk(r.PrimaryKey).CancelSource)
        End Sub

        <Fact>
        Public Sub CompAssesmentType_ReadUpdatedAndDeletedByItsSpacedKeyColumn()
            Dim t = Saved(CompAssesmentType.DB, New CompAssesmentType With {.SName = "Clarity"})
            t.SName = "Tone"
            ' SaveObject on an object that already has a key updates that row. Reading the same
            ' key therefore gives "Tone".
            CompAssesmentType.DB.SaveObject(t)
            Assert.Equal("Tone", CompAssesmentType.DB.GetOneByPk(t.PrimaryKey).SName)
            CompAssesmentType.DB.Delete(t)
            Assert.Null(CompAssesmentType.DB.GetOneByPk(t.PrimaryKey))
        End Sub

        <Fact>
        Public Sub Escalation_SaveObjectReportsTheNewStepSaved()
            ' GetCancelCall with Nothing and level 2 builds an escalation, and the saved level is
            ' expected to read back as 2.
            Dim esc = Saved(Escalation.DB, Escalation.GetCancelCall(Nothing, 2))
            Assert.Equal(2, Escalation.DB.GetOneByPk(esc.PrimaryKey).EscalationLevel)
        End Sub

        ''' <summary>The attendant list's Venues column: each venue of the user's zones once, a name inside another kept.</summary>
        <Fact>
        Public Sub UserAvailable_VenuesNamesEachVenueOfItsZones()
            Dim zones As New List(Of String)
            ' "Bar" lies inside "Main Bar" and "Deck" inside "Deck Upper". The test therefore
            ' fails if a name found inside another is merged or dropped.
            For Each n In {"Main Bar", "Bar", "Deck", "Deck Upper"}
                Dim v = Saved(Venue.DB, New Venue With {.DisplayName = n})
                ' Each venue gets one zone, and its key is collected as text for the
                ' comma-separated Zones list.
                zones.Add(CStr(Saved(Zone.DB, New Zone With {.DisplayName = n & " Zone", .Venue_Parent = v}).PrimaryKey))
            Next
            Dim ua As New UserAvailable With {.Zones = String.Join(",", zones)}
            ' The expected names are sorted the same way as the result, so the order of the Venues
            ' text does not matter.
            Assert.Equal({"Bar", "Deck", "Deck Upper", "Main Bar"}, ua.Venues.Split(","c).OrderBy(Function(s) s))
        End Sub

        <Fact>
        Public Sub ScheduledEvent_WithoutACycleDeletedWithItsNotifyEvent()
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Cleaning", .Identifier = "CL"})
            Dim se As New ScheduledEvent With {.NotifyEvent_Parent = ne}
            ' The scheduled event has no cycle set, only its notification.
            ScheduledEvent.DB.SaveObject(se)
            ScheduledEvent.DB.Delete(se)
            Assert.Null(ScheduledEvent.DB.GetOneByPk(se.PrimaryKey))
            ' Deleting the scheduled event is expected to remove its NotifyEvent row as well.
            Assert.Null(NotifyEvent.DB.GetOneByPk(ne.PrimaryKey))
        End Sub

        <Fact>
        Public Sub CmeCountDirect_CsvRowHasOneValuePerHeading()
            ' An object with default values must still give as many comma-separated cells as there
            ' are headings.
            Assert.Equal(CmeCountDirect.CSVColumns.Split(","c).Length, New CmeCountDirect().CSVString.Split(","c).Length)
        End Sub

    End Class

End Namespace
