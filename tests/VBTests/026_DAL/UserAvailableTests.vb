Imports DAL.OBJ
Imports NMApp
Imports Xunit

Namespace DALTests

    ''' <summary>
    ''' Who may take a call: a same-zone escalation goes to a signed-in attendant of the escalation's
    ''' user group who works the call's zone and event.
    ''' </summary>
    Public Class UserAvailableTests

        <Fact>
        Public Sub CheckCanHandle_SameZoneEscalation_OnlyForTheUsersZones()
            Dim nmu As New NMUser With {.NMUserUGroup_List = New List(Of NMUserUGroup) From {New NMUserUGroup With {.UserGroup_Parent = New UserGroup With {.PrimaryKey = 3}}}}
            nmu.BuildUserGroupDictionary()
            Dim ua As New UserAvailable With {.NMUser_Parent = nmu, .Zones = "7,9", .NotifyEvents = "5"}
            Dim esc As New Escalation With {.EscalationType = EscalationType.Same_Zone, .UserTargetType = UserTargetType.Attendant, .UserGroupPKs = "3"}
            Dim cm As New CurrentMessage With {.NotifyEvent_Parent = New NotifyEvent With {.PrimaryKey = 5}, .Zone_Parent = New Zone With {.PrimaryKey = 9}}

            Assert.True(ua.CheckCanHandle(cm, esc, Nothing))
            cm.Zone_Parent = New Zone With {.PrimaryKey = 8}
            Assert.False(ua.CheckCanHandle(cm, esc, Nothing))
        End Sub

        ''' <summary>The service's target finder maps each device type to the user's device; alias members of DeviceTypes must not add a type twice.</summary>
        <Fact>
        Public Sub GetAlldevices_OneEntryPerDeviceTypeTheUserHolds()
            Dim pager As New ServiceDevice With {.PrimaryKey = 12, .DeviceType = DeviceTypes.Pager}
            Dim dect As New ServiceDevice With {.PrimaryKey = 14, .DeviceType = DeviceTypes.Dect}
            Dim dict As New Dictionary(Of Integer, ServiceDevice) From {{12, pager}, {14, dect}}

            Dim found = (New UserAvailable With {.Devices = "12,14"}).GetAlldevices(dict)
            Assert.Equal(2, found.Count)
            Assert.Same(pager, found(DeviceTypes.Pager))
            Assert.Same(dect, found(DeviceTypes.Dect))
            Assert.Same(pager, (New UserAvailUpdate With {.Devices = "12"}).GetAlldevices(dict)(DeviceTypes.Pager))
        End Sub

    End Class

End Namespace
