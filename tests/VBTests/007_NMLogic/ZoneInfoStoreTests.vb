Imports DAL.OBJ
Imports NMLogic.Client
Imports Xunit

Namespace NMLogicTests

    ''' <summary>
    ''' The pager status line a client shows for the zones it watches.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ZoneInfoStoreTests

        <Fact>
        Public Sub GetStatus_ReportsAPagerThatIsDown_AndConnectedOnceItIsUp()
            ' The pager is saved with a down status and linked to the zone below, so the store
            ' reaches it through the zone.
            Dim pager As New NMConnection With {.DeviceName = "Pager A", .Target = NMApp.ConnectionTargets.ccPager,
                .ConnectionStatus = NMApp.Devices.ActionResult.NoConnection}
            NMConnection.DB.SaveObject(pager)
            Dim v As New Venue With {.DisplayName = "Pager venue"}
            Venue.DB.SaveObject(v)
            Dim z As New Zone With {.DisplayName = "Pager zone", .ZoneNumber = 3, .Venue_Parent = v, .NMConnection_Parent = pager}
            Zone.DB.SaveObject(z)
            ' The store is built for just this zone's key, so only this pager appears in the
            ' status.
            ZoneInfoStore.Inst.CreateDictionary(New List(Of Integer) From {CInt(z.PrimaryKey)})

            ' ok starts True so the assertion after it shows GetStatus set it to False.
            Dim ok = True
            ' A down pager is reported as its device name followed by the status name.
            Assert.Equal("Pager A NoConnection", ZoneInfoStore.Inst.GetStatus(ok))
            Assert.False(ok)
            pager.ConnectionStatus = NMApp.Devices.ActionResult.Success
            ' Only the ConnectionStatus column is written. Once it is Success the text becomes
            ' "Pager Connected" and ok comes back True.
            NMConnection.DB.SaveObjectOneProperty(pager, NMConnection.Prop.ConnectionStatus)
            Assert.Equal("Pager Connected", ZoneInfoStore.Inst.GetStatus(ok))
            Assert.True(ok)
        End Sub

    End Class

End Namespace
