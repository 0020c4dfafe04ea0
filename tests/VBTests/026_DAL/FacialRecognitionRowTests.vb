Imports DAL.OBJ
Imports Xunit

Namespace DALTests

    ''' <summary>
    ''' The facial-recognition tables as the report service and the message service use them: old
    ''' stranger events are found for deletion, waiting notifications come oldest first, and cameras
    ''' are listed with their zone.
    ''' </summary>
    <Collection("DAL database")>
    Public Class FacialRecognitionRowTests
        Inherits SavedRowsRemoved

        <Fact>
        Public Sub GetAftertwodays_FindsOnlyTheGroupsEventsOlderThanTwoDays_WhichAreThenDeleted()
            ' A fixed "now" keeps the two-day cut-off independent of the clock.
            Dim dtnow = New Date(2026, 5, 10, 12, 0, 0)
            ' Three events: a stranger event three days old (the only match), a stranger event one
            ' day old (too recent), and a staff event five days old (wrong group).
            Dim old = Saved(FREvent.DB, New FREvent With {.Groups = "Stranger Detected", .VisitTime = dtnow.AddDays(-3), .ImageExtension = "JPG"})
            Saved(FREvent.DB, New FREvent With {.Groups = "Stranger Detected", .VisitTime = dtnow.AddDays(-1), .ImageExtension = "jpg"})
            Saved(FREvent.DB, New FREvent With {.Groups = "Staff", .VisitTime = dtnow.AddDays(-5), .ImageExtension = "png"})

            Dim found = FREvent.DB.GetAftertwodays(Of FREvent)(dtnow, "Stranger Detected")
            Assert.Equal({CLng(old.PrimaryKey)}, found.Values.Select(Function(e) CLng(e.PrimaryKey)).ToArray())
            ' The path is the folder, a backslash, the key and the lower-cased extension. A key of
            ' 5 with "JPG" saved gives "/srv/fr\5.jpg".
            Assert.Equal("/srv/fr\" & CLng(old.PrimaryKey) & ".jpg", found.Values(0).ImageWindowspath("/srv/fr"))

            FREvent.DB.Delete(found.Values(0))
            Assert.Empty(FREvent.DB.GetAftertwodays(Of FREvent)(dtnow, "Stranger Detected"))
        End Sub

        <Fact>
        Public Sub Notifications_ComeOldestFirst_AndCamerasWithTheirZone()
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Entrance"})
            ' The zone is given as a BPZone carrying only its key; Withzone fills in the display
            ' name from the saved zone.
            Dim cam = Saved(FRCamera.DB, New FRCamera With {.Identifier = "cam-1", .SName = "Front door", .Zone_Parent = New BPZone With {.PrimaryKey = z.PrimaryKey}})
            Dim withZone = FRCamera.DB.Withzone(Of FRCamera)().Values.Single(Function(c) CInt(c.PrimaryKey) = CInt(cam.PrimaryKey))
            Assert.Equal("Front door", withZone.SName)
            Assert.Equal("Entrance", withZone.Zone_Parent.DisplayName)

            ' Ann is saved before Bob, so she has the lower key. GetpkOrder returns ascending
            ' keys, so Ann comes first. Bob has no camera or zone.
            Saved(FRNotification.DB, New FRNotification With {.Categories = "VIP,Staff", .PersonName = "Ann", .Camera_ID = CInt(cam.PrimaryKey), .Zone_ID = CInt(z.PrimaryKey)})
            Saved(FRNotification.DB, New FRNotification With {.Categories = "Staff", .PersonName = "Bob"})
            Dim waiting = FRNotification.DB.GetpkOrder(Of FRNotification)().Values.ToList()
            Assert.Equal({"Ann", "Bob"}, waiting.Select(Function(n) n.PersonName).ToArray())
            Assert.Equal(CInt(z.PrimaryKey), waiting(0).Zone_ID)

            For Each n In waiting
                FRNotification.DB.Delete(n)
            Next
            ' The table must be empty after deleting the waiting rows, so no other test may leave
            ' notifications behind.
            Assert.Empty(FRNotification.DB.GetpkOrder(Of FRNotification)())
        End Sub

    End Class

End Namespace
