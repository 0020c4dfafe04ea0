Imports System.IO
Imports CompAPI
Imports CompAPI.Database.Connection
Imports Xunit

Namespace CompAPITests

    ''' <summary>
    ''' FacialRecognition.EntranceEvent (camera lookup, FREvents and FRNotifications rows, the image
    ''' file, duplicates within SiteDatas.CameraDuplicateIgnoreMins) and GetImageUrl.
    ''' </summary>
    <Collection("CompAPI database")>
    Public Class FacialRecognitionTests
        ''' <summary>
        ''' The shared CompAPI database fixture. Person ids 501 to 507 keep each test's FREvents
        ''' rows apart.
        ''' </summary>
        Private ReadOnly _fx As CompAPIDbFixture
        ''' <summary>
        ''' Shared, because xUnit builds a new instance for each test. The zero check inserts camera
        ''' 7 in zone 3 only once, and the saved id is later compared with FRCamera_ID.
        ''' </summary>
        Private Shared _cameraId As Long

        Public Sub New(fx As CompAPIDbFixture)
            _fx = fx
            If _cameraId = 0 Then _cameraId = fx.Exec("INSERT INTO FRCameras (Identifier, Zone_ID, SName) VALUES (@p0, @p1, @p2)", "7", 3, "Front door")
        End Sub

        ''' <summary>
        ''' Builds a 4 by 3 PNG with one red pixel in memory. It is Friend so ComplianceTests can
        ''' reuse it, and the image check below reads back the width of 4.
        ''' </summary>
        Friend Shared Function PngBase64() As String
            Using bm As New Bitmap(4, 3), ms As New MemoryStream
                bm.SetPixel(1, 1, Color.Red)
                bm.Save(ms, Imaging.ImageFormat.Png)
                Return Convert.ToBase64String(ms.ToArray)
            End Using
        End Function

        ''' <summary>
        ''' Builds a visitor.appear payload. Camera 7 matches the seeded camera, the default groups
        ''' give the string "POI Detected,VIP", and the image is sent as a data URI with the png
        ''' media type.
        ''' </summary>
        Private Shared Function EventJson(personId As Long, visit As Date, Optional camera As Integer = 7, Optional groups As String = "{""group_id"":1,""category"":""POI Detected""},{""group_id"":2,""category"":""VIP""}") As String
            Return "{""ticket"":""t1"",""event"":{""type"":""visitor.appear"",""data"":{""visitId"":5," &
                """person"":{""person_id"":" & personId & ",""name"":""Ann Lee""}," &
                """visitor"":{""iso_time"":""" & visit.ToString("yyyy-MM-ddTHH:mm:ss") & """,""imageBase64"":""data:image/png;base64," & PngBase64() & """}," &
                """groups"":[" & groups & "]," &
                """camera"":{""camera_id"":" & camera & "}}}}"
        End Function

        ''' <summary>
        ''' Returns one person's events in insert order, so row indexes follow the order of the
        ''' calls.
        ''' </summary>
        Private Function Events(personId As Long) As DataTable
            Return _fx.Rows("SELECT FREvent_ID, FRCamera_ID, Zone_Id, PersonName, Groups, ImageExtension FROM FREvents WHERE person_id = @p0 ORDER BY FREvent_ID", personId)
        End Function

        ''' <summary>
        ''' Notifications are found through the joined event's person_id.
        ''' </summary>
        Private Function Notifications(personId As Long) As DataTable
            Return _fx.Rows("SELECT n.FREvent_ID, n.Camera_ID, n.Zone_Id, n.Categories, n.PersonName FROM FRNotifications n JOIN FREvents e ON e.FREvent_ID = n.FREvent_ID WHERE e.person_id = @p0 ORDER BY n.FREvent_ID", personId)
        End Function

        <Fact>
        Public Sub EntranceEvent_NewVisitorWritesEventNotificationAndImage()
            Dim serr = ""
            NMFunctions.FacialRecognition.EntranceEvent(EventJson(501, Now), serr)
            Assert.Equal("", serr)

            Dim ev = Events(501)
            Assert.Equal(1, ev.Rows.Count)
            Dim id = CLng(ev.Rows(0)("FREvent_ID"))
            Assert.Equal(_cameraId, CLng(ev.Rows(0)("FRCamera_ID")))
            Assert.Equal(3, CInt(ev.Rows(0)("Zone_Id")))
            Assert.Equal("POI Detected,VIP", ev.Rows(0)("Groups"))
            Assert.Equal("png", ev.Rows(0)("ImageExtension"))

            Dim nt = Notifications(501)
            Assert.Equal(1, nt.Rows.Count)
            Assert.Equal(id, CLng(nt.Rows(0)("FREvent_ID")))
            Assert.Equal("POI Detected,VIP", nt.Rows(0)("Categories"))
            Assert.Equal("Ann Lee", nt.Rows(0)("PersonName"))

            ' The image is written on a background task, named by the event id.
            Dim imgPath = New RegConnectData().GetFacialRevImagepath(id, "png")
            Dim width = 0
            ' Waits up to ten seconds for the image. Any read or decode failure (file missing,
            ' locked or still being written) waits 100 ms and tries again.
            Dim until = Now.AddSeconds(10)
            While width = 0 AndAlso Now < until
                Try
                    ' The bytes are copied into a MemoryStream first, so the Bitmap does not hold
                    ' the file open.
                    Using ms As New MemoryStream(File.ReadAllBytes(imgPath)), bm As New Bitmap(ms)
                        width = bm.Width
                    End Using
                Catch ex As Exception
                    Threading.Thread.Sleep(100)
                End Try
            End While
            ' A width of 4 shows the saved file decodes as the PNG that was sent.
            Assert.Equal(4, width)
        End Sub

        <Fact>
        Public Sub EntranceEvent_SamePersonWithinIgnoreWindowGetsNoSecondNotification()
            Dim serr = ""
            ' An hour back, so every later visit time used (up to t0 + 17 minutes) is still in the
            ' past.
            Dim t0 = Now.AddHours(-1)
            NMFunctions.FacialRecognition.EntranceEvent(EventJson(502, t0), serr)
            ' Four minutes after the first sighting, which is inside the ignore window.
            NMFunctions.FacialRecognition.EntranceEvent(EventJson(502, t0.AddMinutes(4)), serr)
            ' Both sightings are kept, but only the first is notified.
            Assert.Equal(2, Events(502).Rows.Count)
            Assert.Equal(1, Notifications(502).Rows.Count)

            ' Past the 10-minute window (no sighting after t0+5) the person is notified again.
            NMFunctions.FacialRecognition.EntranceEvent(EventJson(502, t0.AddMinutes(15)), serr)
            Assert.Equal(3, Events(502).Rows.Count)
            Assert.Equal(2, Notifications(502).Rows.Count)

            ' ResendIfDifferentCamera is off, so a sighting on another camera inside the window is
            ' not notified either.
            _fx.Exec("INSERT INTO FRCameras (Identifier, Zone_ID, SName) VALUES (@p0, @p1, @p2)", "8", 3, "Back door")
            ' Camera 8 is in the same zone, and t0 + 17 is two minutes after the sighting notified
            ' at t0 + 15, so only the camera differs.
            NMFunctions.FacialRecognition.EntranceEvent(EventJson(502, t0.AddMinutes(17), camera:=8), serr)
            Assert.Equal(4, Events(502).Rows.Count)
            Assert.Equal(2, Notifications(502).Rows.Count)
        End Sub

        <Fact>
        Public Sub EntranceEvent_WithoutGroupsIsRecordedAndNotified()
            Dim serr = ""
            ' An empty group list is passed, and the resulting "groups":[], text is removed, so
            ' the payload has no groups key at all.
            NMFunctions.FacialRecognition.EntranceEvent(EventJson(507, Now, groups:="").Replace("""groups"":[],", ""), serr)
            Assert.Equal(1, Events(507).Rows.Count)
            Assert.Equal(1, Notifications(507).Rows.Count)
        End Sub

        <Fact>
        Public Sub EntranceEvent_StrangerIsKeptButNotNotifiedWhenSaveUnknownsIsOff()
            Dim serr = ""
            ' The only group sent has the category "Stranger Detected".
            NMFunctions.FacialRecognition.EntranceEvent(EventJson(505, Now, groups:="{""group_id"":9,""category"":""Stranger Detected""}"), serr)
            Assert.Equal(1, Events(505).Rows.Count)
            Assert.Equal(0, Notifications(505).Rows.Count)
        End Sub

        <Fact>
        Public Sub EntranceEvent_UnknownCameraIsRejected()
            Dim serr = ""
            ' Camera 99 has no FRCameras row. The error text names the camera and no event row is
            ' written.
            NMFunctions.FacialRecognition.EntranceEvent(EventJson(503, Now, camera:=99), serr)
            Assert.Equal("camera not found 99", serr)
            Assert.Equal(0, Events(503).Rows.Count)
        End Sub

        <Fact>
        Public Sub GetImageUrl_ReturnsStoredLocationOrDefaultJpeg()
            Dim serr = ""
            ' A day-old visit, stored with the png image extension.
            NMFunctions.FacialRecognition.EntranceEvent(EventJson(504, Now.AddDays(-1)), serr)
            Dim id = CLng(Events(504).Rows(0)("FREvent_ID"))
            ' For a known event, the URL carries that event's stored extension.
            Assert.Equal("http://localhost/FRImages/" & id & ".png", NMFunctions.FacialRecognition.GetImageUrl(id))
            ' No row: the URL is built with the .jpeg extension.
            Assert.Equal("http://localhost/FRImages/987654.jpeg", NMFunctions.FacialRecognition.GetImageUrl(987654))
        End Sub
    End Class

End Namespace
