Imports DAL.OBJ
Imports NMControls.Customisation.New
Imports NMControls.LiveAv
Imports Xunit

Namespace NMControlsTests

    ''' <summary>
    ''' The front office's live average (AveragecallTimeGetter through a screen's customisation
    ''' filter, SharedDataUi): the average time of the recent calls in the screen's zones, leaving
    ''' out its excluded notification events; unfinished calls count up to now.
    ''' </summary>
    <Collection("DAL database")>
    Public Class LiveAverageTests

        Private Shared Sub AddCall(zone As Integer, ev As Integer, receivedMinutesAgo As Integer, tookMinutes As Integer)
            Dim received = Now.AddMinutes(-receivedMinutesAgo)
            Dim md As New MessageData With {.Zone_ID = zone, .NotifyEvent_ID = ev, .NMUser_ID = 1, .Time_Received = received,
                                            .TimeFinalised = received.AddMinutes(tookMinutes)}
            Assert.True(MessageData.DB.SaveObject(md))
        End Sub

        <Fact>
        Public Sub AverageCallTime_CountsOnlyTheScreensZonesAndEvents()
            Dim zone = 9000 + New Random().Next(999)
            AddCall(zone, 101, 10, 4)
            AddCall(zone, 101, 8, 2)
            AddCall(zone + 1, 101, 10, 20)   ' another zone
            AddCall(zone, 102, 10, 20)       ' an excluded event
            AddCall(zone, 101, 60, 20)       ' older than the 30-minute window

            Dim filter As New SharedDataUi(Nothing) With {.ZoneList = New List(Of Integer) From {zone}, .NEExcludeList = New List(Of Integer) From {102}}
            Dim avg As TimeSpan
            AveragecallTimeGetter.Inst.UpdateTimeMS = 0
            AveragecallTimeGetter.Inst.GetAverageTimes(filter, avg)
            Assert.Equal(3.0, Math.Round(avg.TotalMinutes, 2))
        End Sub

    End Class

End Namespace
