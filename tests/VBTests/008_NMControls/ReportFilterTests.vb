Imports DAL.OBJ
Imports NMApp.Reports
Imports NMControls
Imports Xunit

Namespace NMControlsTests

    ''' <summary>
    ''' The report filter panel (TestReportFilter) of the back office's report forms: a saved
    ''' report's filter strings tick its lists, and the ticked lists are written back as the same
    ''' strings, every item ticked meaning no filter ("").
    ''' </summary>
    <Collection("DAL database")>
    Public Class ReportFilterTests

        <Fact>
        Public Sub TestReportFilter_ZoneAndDayChoicesRoundTripThroughReportInfo()
            ' Each zone needs a parent venue, so a uniquely named one is saved first.
            Dim v As New Venue With {.DisplayName = "RF " & Guid.NewGuid.ToString("N").Substring(0, 6)}
            Venue.DB.SaveObject(v)
            Dim pks As New List(Of Integer)
            For Each n In {"Aa", "Bb", "Cc"}
                ' Three zones with unique names and the same ZoneNumber are added under the venue,
                ' and their keys are kept in pks.
                Dim z As New Zone With {.DisplayName = "RF" & n & Guid.NewGuid.ToString("N").Substring(0, 4), .ZoneNumber = 1, .Venue_Parent = v}
                Assert.True(Zone.DB.SaveObject(z))
                pks.Add(CInt(z.PrimaryKey))
            Next
            ' This is every zone in the database, in name order, including zones left by other
            ' tests.
            Dim all = Zone.DB.GetAllByName().Cast(Of Zone).Select(Function(z) CInt(z.PrimaryKey)).ToList()
            ' Every zone except the second new one is chosen, so the lists are not fully ticked
            ' and ZoneInts stays a real filter; with every zone ticked it would read back as "".
            Dim chosen = all.Where(Function(k) k <> pks(1)).ToList()

            ' Days 1 and 5 are ticked, and notifications are left unfiltered.
            Dim saved As New ReportInfo With {.ReportType = ReportTypes.Call_Counts, .ZoneInts = String.Join(",", chosen), .DayOfWeekEnumVals = "1,5"}
            Using f As New TestReportFilter()
                f.Loadme(saved.ReportType, saved)
                Dim back As New ReportInfo With {.ReportType = ReportTypes.Call_Counts}
                f.GetItemsChosen(back)
                ' For the strings to be equal, GetItemsChosen must write the ticked keys in the
                ' same order that GetAllByName lists them.
                Assert.Equal(saved.ZoneInts, back.ZoneInts)
                Assert.Equal("1,5", back.DayOfWeekEnumVals)
                ' Nothing was filtered by notification, so every event and group is ticked: no filter.
                Assert.Equal("", back.NotifyInts)
                Assert.Equal("", back.NotGroupInts)
            End Using

            Using f As New TestReportFilter()
                ' Empty strings mean no filter, so every item is ticked, and writing the lists
                ' back gives "" again.
                f.Loadme(ReportTypes.Call_Counts, New ReportInfo With {.ReportType = ReportTypes.Call_Counts, .ZoneInts = "", .DayOfWeekEnumVals = ""})
                Dim back As New ReportInfo With {.ReportType = ReportTypes.Call_Counts}
                f.GetItemsChosen(back)
                Assert.Equal("", back.ZoneInts)
                Assert.Equal("", back.DayOfWeekEnumVals)
            End Using
        End Sub

        <Fact>
        Public Sub TestReportFilter_SavedNotificationGroupChoiceRoundTrips()
            ' The tag makes the group and event names unique within this run.
            Dim tag = Guid.NewGuid.ToString("N").Substring(0, 6)
            For Each n In {"A", "B"}
                ' Each group gets one event of its own.
                Dim g As New NotifyGroup With {.GroupName = "RF" & n & tag}
                Assert.True(NotifyGroup.DB.SaveObject(g))
                Assert.True(NotifyEvent.DB.SaveObject(New NotifyEvent With {.NotName = "RF" & n & tag, .NotifyGroup_Parent = g}))
            Next
            Dim groups = NotifyGroup.DB.GetALLandNotifyEvents()
            ' Group B is left out, so not every group is ticked and NotGroupInts comes back as a
            ' list instead of "".
            Dim chosen = groups.Where(Function(g) g.GroupName <> "RFB" & tag).ToList()
            ' NotifyInts holds exactly the events of the chosen groups, to match the group choice.
            Dim saved As New ReportInfo With {.ReportType = ReportTypes.Call_Counts,
                .NotGroupInts = String.Join(",", chosen.Select(Function(g) CInt(g.PrimaryKey))),
                .NotifyInts = String.Join(",", chosen.SelectMany(Function(g) g.NotifyEvent_List).Select(Function(e) CInt(e.PrimaryKey)))}
            Using f As New TestReportFilter()
                f.Loadme(saved.ReportType, saved)
                Dim back As New ReportInfo With {.ReportType = ReportTypes.Call_Counts}
                f.GetItemsChosen(back)
                ' Only the group string is compared.
                Assert.Equal(saved.NotGroupInts, back.NotGroupInts)
            End Using
        End Sub

    End Class

End Namespace
