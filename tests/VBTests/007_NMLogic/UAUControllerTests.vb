Imports DAL.OBJ
Imports NMApp
Imports NMApp.Users
Imports NMLogic
Imports Xunit

Namespace NMLogicTests

    ''' <summary>
    ''' A client logs a user in for zones and events and cancels a break: the service reads these
    ''' requests from the user's UserAvailUpdate row.
    ''' </summary>
    <Collection("DAL database")>
    Public Class UAUControllerTests

        <Fact>
        Public Sub LoginPending_StoresZonesAndEvents_AndCancelBreakNeedsThatRow()
            Dim nmu As New NMUser With {.NMUserName = "Fay G"}
            NMUser.DB.SaveObject(nmu)
            Dim v As New Venue With {.DisplayName = "Login venue"}
            Venue.DB.SaveObject(v)
            Dim z1 As New Zone With {.DisplayName = "Login A", .Venue_Parent = v}
            Dim z2 As New Zone With {.DisplayName = "Login B", .Venue_Parent = v}
            Zone.DB.SaveObject(z1) : Zone.DB.SaveObject(z2)
            Dim ne As New NotifyEvent With {.DisplayName = "Login event"}
            NotifyEvent.DB.SaveObject(ne)

            ' serr is preset to "x" so the test can see CancelBreak overwrite it. Before any login
            ' is pending the user has no UserAvailUpdate row, which gives this message.
            Dim serr = "x"
            UAUController.Inst.CancelBreak(nmu, serr)
            Assert.Equal("Cannot find user update status", serr)

            ' After a successful save, serr must be set to empty.
            UAUController.Inst.SaveAsLoginPending(nmu, New List(Of Zone) From {z1, z2}, New List(Of NotifyEvent) From {ne}, Nothing, Nothing, serr)
            Assert.Equal("", serr)
            Dim uau = UserAvailUpdate.DB.GetUserAvailUpdateSimple(nmu)
            Assert.Equal(LoginStatus.LoginPending, uau.LoginStatus)
            ' Zones are stored as their keys joined by commas in list order. Events are stored the
            ' same way, so a single event is just its key.
            Assert.Equal(z1.PrimaryKey & "," & z2.PrimaryKey, uau.Zones)
            Assert.Equal(CStr(ne.PrimaryKey), uau.NotifyEvents)

            ' Now that the row exists, CancelBreak marks the break as Break_Cancel_Pending on it
            ' instead of failing.
            UAUController.Inst.CancelBreak(nmu, serr)
            Assert.Equal(BreakStatus.Break_Cancel_Pending, UserAvailUpdate.DB.GetUserAvailUpdateSimple(nmu).BreakStatus)
        End Sub

    End Class

End Namespace
