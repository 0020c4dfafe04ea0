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

    End Class

End Namespace
