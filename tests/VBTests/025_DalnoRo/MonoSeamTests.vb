Imports System.Windows.Forms
Imports DAL.OBJ
Imports NMApp
Imports Xunit

Namespace DalnoRoTests

    ''' <summary>
    ''' Front-office jobs that pass where the screens meet Mono's WinForms or the DevExpress
    ''' stand-in: a value saved from the ribbon while its field has the cursor, bound lookups.
    ''' </summary>
    <Collection("DAL database")>
    Public Class MonoSeamTests
        ''' <summary>
        ''' Fixture whose Port is used for this class's direct SQL.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        <Fact>
        Public Sub LocationName_TypedAndSavedAtOnce_IsStored()
            ' The form is shown and then pumped for 300 ms so its load handlers and timers run
            ' before the field is touched.
            Using f As New DalnoRo.frmClientRegSettings()
                f.Show()
                FrontOffice.Pump(300)
                Dim location = FrontOffice.Field(Of TextBox)(f, "ClientLocationTextBox")
                ' The field keeps the cursor while Save is clicked, with no step that leaves it.
                ' Answer is given no answers, so every dialog the save opens is closed.
                location.Focus()
                location.Text = "Cage Desk"
                FrontOffice.Answer(Sub() FrontOffice.ClickBar(f, "barSave"))
                ' A new ClientRegistry reads back what the save stored.
                Assert.Equal("Cage Desk", New ClientRegistry().ClientLocation)
            End Using
        End Sub

        <Fact>
        Public Sub CreateCall_ListsEventsZonesAndMachines_AndQueuesACallForTheChosenOfTwoMachines()
            ' Every name is built from z.DisplayName, so this test's rows are told apart from
            ' other runs.
            Dim z = SelbeNorTests.SiteData.NewZone()
            Dim g As New EscalationGroup With {.GroupName = "Floor " & z.DisplayName}
            Assert.True(EscalationGroup.DB.SaveObject(g))
            Escalation.DB.SaveObject(New Escalation With {.EscalationGroup_Parent = g, .EscalationLevel = 0})
            Dim ne As New NotifyEvent With {.NotName = "Hopper " & z.DisplayName, .EventType = NMApp.service.EventTypes.Call, .EscalationGroup_Parent = g}
            Assert.True(NotifyEvent.DB.SaveObject(ne))
            Dim m As NMMachine = Nothing
            ' After the loop, m is machine "B", the second of the two. Queuing B and not A shows
            ' the chosen machine is used, not just the first.
            For Each name In {"A", "B"}
                m = New NMMachine With {.MachineName = name & z.DisplayName, .Zone_Parent = z}
                Assert.True(NMMachine.DB.SaveObject(m))
            Next
            Dim u = FrontOffice.NewUser(AccessLevels.Standard_Read_Only)
            ' Written directly, this row makes u available in zone z with an empty event list.
            FrontOffice.Exec(_db.Port, "INSERT INTO UserAvailables (NMUser_ID, Zones, NotifyEvents) VALUES (@p0, @p1, '')", CInt(u.PrimaryKey), CStr(z.PrimaryKey))
            FrontOffice.Answer(Sub() FrontOffice.CallShared(GetType(DalnoRo.frmManageUsers), "CreateCall", u, Nothing, False, Nothing),
                               Sub(f)
                                   ' pick uses Single, so it throws unless the object with that
                                   ' key is listed exactly once. That is how the zone, event and
                                   ' machine lists are checked. The zone's pick is not used beyond
                                   ' that check.
                                   Dim pick = Function(bs As String, pk As Integer) FrontOffice.Field(Of BindingSource)(f, bs).List.Cast(Of GPI.IPK).Single(Function(o) CInt(o.PrimaryKey) = pk)
                                   pick("ZoneBindingSource", CInt(z.PrimaryKey))
                                   ' Event and machine are chosen through the lookup editors,
                                   ' unlike CreateCallTests, which sets the bound NewCalInfo
                                   ' directly.
                                   SelbeNorTests.CalendarScreenTests.Enter(f, "NotifyEvent_ParentLookUpEdit", pick("NotifyEventBindingSource", CInt(ne.PrimaryKey)))
                                   SelbeNorTests.CalendarScreenTests.Enter(f, "NMMachine_ParentLookUpEdit", pick("NMMachineBindingSource", CInt(m.PrimaryKey)))
                                   FrontOffice.ClickBar(f, "barsave")
                               End Sub,
                               Sub(ok) CalviLioTests.DialogAnswer.Click(ok, "OK"))
            ' Single requires exactly one queued update for ne, and its machine must be B.
            Dim queued = FrontOffice.Rows(_db.Port, "SELECT NMMachine_ID FROM CurMessageUpdates WHERE NotifyEvent_ID = @p0", CInt(ne.PrimaryKey))
            Assert.Equal(CInt(m.PrimaryKey), CInt(queued.Rows.Cast(Of DataRow).Single()(0)))
        End Sub

    End Class

End Namespace
