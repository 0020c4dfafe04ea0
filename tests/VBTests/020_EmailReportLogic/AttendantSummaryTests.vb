Imports EmailReportLogic.ERLX
Imports EmailReportLogic.ERLX.DataSource
Imports Xunit

Namespace EmailReportLogicTests

    ''' <summary>
    ''' The attendant response-time summaries: one per attendant, or one per attendant and
    ''' notification group, with the overall average.
    ''' </summary>
    Public Class AttendantSummaryTests

        Private ReadOnly _ann As New DAL.OBJ.NMUser With {.NMUserName = "ann"}
        Private ReadOnly _bob As New DAL.OBJ.NMUser With {.NMUserName = "bob"}

        ''' <summary>
        ''' Builds an event whose group has the given key and the display name "G" plus that key,
        ''' e.g. 2 gives G2.
        ''' </summary>
        Private Shared Function Events(group As Integer) As DAL.OBJ.NotifyEvent
            Return New DAL.OBJ.NotifyEvent With {.NotifyGroup_Parent = New DAL.OBJ.NotifyGroup With {.PrimaryKey = group, .DisplayName = "G" & group}}
        End Function

        ''' <summary>
        ''' Three calls received and notified at t0, each a tuple of user, user ID, group and
        ''' seconds to finalise: ann with 30 s in G1 and 90 s in G2, and bob with 60 s in G1.
        ''' </summary>
        Private Function Calls() As List(Of Messagbuilder.MDD)
            Dim t0 As New Date(2024, 3, 1, 10, 0, 0)
            Dim lst As New List(Of Messagbuilder.MDD)
            For Each c In {(_ann, 1, 1, 30), (_ann, 1, 2, 90), (_bob, 2, 1, 60)}
                lst.Add(New Messagbuilder.MDD With {.NMUser_Parent = c.Item1, .NMUser_ID = c.Item2, .NotifyEvent = Events(c.Item3),
                                                    .Time_Received = t0, .Time_Notified = t0, .TimeFinalised = t0.AddSeconds(c.Item4)})
            Next
            Return lst
        End Function

        <Fact>
        Public Sub NotificationsIn1Group_GivesOneSummaryPerAttendantAndTheOverallAverage()
            Dim rps As New RPersistInfo With {.MessageGrouping = NMApp.NmAPPX.Reports.AttendantResponseGrouping.NotificationsIn1Group}
            ' In one group, ann averages (30 + 90) / 2 = 60 s over 2 calls and bob 60 s over 1,
            ' and the overall average is (30 + 90 + 60) / 3 = 60 s; the CSV capitalises the name,
            ' and its last column is the timed-out count.
            Dim sc = Messagbuilder.MDDSummary.GetsummaryList(Calls(), rps)
            Assert.Equal({"Ann,00:01:00,2,0", "Bob,00:01:00,1,0"}, sc.lstms.Select(Function(m) m.CSV).ToArray())
            Assert.Equal(TimeSpan.FromSeconds(60), sc.totaveragets)
            ' Looks up a user by ID: 1 gives Ann.
            Assert.Equal("Ann", sc.Getusername(1))
        End Sub

        ''' <summary>
        ''' Per group, each share is divided by the attendant's count over all groups, so the shares
        ''' add up to the attendant's average.
        ''' </summary>
        <Fact>
        Public Sub ByNotificationGroup_SplitsEachAttendantPerGroup()
            Dim rps As New RPersistInfo With {.MessageGrouping = NMApp.NmAPPX.Reports.AttendantResponseGrouping.NotGrouped}
            Dim sc = Messagbuilder.MDDSummary.GetsummaryList(Calls(), rps)
            ' Each row shows the group's own time, but PropAverageSecs divides it by ann's 2 calls
            ' over all groups: 30 / 2 = 15 and 90 / 2 = 45, which add up to her 60.
            Assert.Equal({"Ann,00:00:30,G1,1,0", "Ann,00:01:30,G2,1,0", "Bob,00:01:00,G1,1,0"}, sc.lstms.Select(Function(m) m.CSV).ToArray())
            Assert.Equal({15.0, 45.0, 60.0}, sc.lstms.Select(Function(m) m.PropAverageSecs).ToArray())
        End Sub

        ''' <summary>
        ''' A timed-out call adds no time and is not counted; an answer after a day shows its hours.
        ''' </summary>
        <Fact>
        Public Sub TimedOutCallsAreLeftOutOfTheAverages()
            Dim t0 As New Date(2024, 3, 1, 10, 0, 0)
            ' Keeps ann's two calls and gives bob a 26-hour answer plus a timed-out 600-second
            ' call.
            Dim lst = Calls().Where(Function(m) m.NMUser_ID = 1).ToList()
            lst.Add(New Messagbuilder.MDD With {.NMUser_Parent = _bob, .NMUser_ID = 2, .NotifyEvent = Events(1),
                                                .Time_Received = t0, .Time_Notified = t0, .TimeFinalised = t0.AddHours(26)})
            lst.Add(New Messagbuilder.MDD With {.NMUser_Parent = _bob, .NMUser_ID = 2, .NotifyEvent = Events(1), .WasTimedOut = True,
                                                .Time_Received = t0, .Time_Notified = t0, .TimeFinalised = t0.AddSeconds(600)})
            Dim rps As New RPersistInfo With {.MessageGrouping = NMApp.NmAPPX.Reports.AttendantResponseGrouping.NotificationsIn1Group}
            Dim sc = Messagbuilder.MDDSummary.GetsummaryList(lst, rps)
            ' Bob's time prints as 26:00:00, counting total hours past a day, with 1 counted call
            ' and 1 timed out.
            Assert.Equal({"Ann,00:01:00,2,0", "Bob,26:00:00,1,1"}, sc.lstms.Select(Function(m) m.CSV).ToArray())
            ' The overall average leaves out the timed-out 600 s in both sum and divisor: (30 + 90
            ' + 93600) / 3.
            Assert.Equal(TimeSpan.FromSeconds((30 + 90 + 26 * 3600) / 3), sc.totaveragets)
        End Sub

    End Class

End Namespace
