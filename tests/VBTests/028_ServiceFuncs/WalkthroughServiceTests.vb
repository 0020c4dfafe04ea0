Imports DAL.OBJ
Imports NMApp
Imports NMApp.MobileApp
Imports ServiceFuncs
Imports Xunit

Namespace ServiceFuncsTests

    ''' <summary>
    ''' Walkthroughs run by the service's own Init and worker cycle (behind the licence check): a
    ''' two-step walkthrough started with Start now, walked by an attendant signed in with a phone.
    ''' </summary>
    <Collection("DAL database")>
    Public Class WalkthroughServiceTests
        Inherits DALTests.SavedRowsRemoved
        ''' <summary>
        ''' The fixture supplies the database port that RunStatus uses for its direct SQL query.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture
        ''' <summary>
        ''' This empty list is passed to every Cycle call, so no cycle gets incoming reads and only
        ''' the saved rows drive the service.
        ''' </summary>
        Private ReadOnly _none As New List(Of ServiceBase.PKStringDRQue.PKStringDR)
        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        ''' <summary> A walkthrough of two steps at machines m and m+1, the first at the group tagged "tag"; its Start now is requested. </summary>
        Private Function SaveWalk(m As Integer, tag As String, ByRef phone As ServiceDevice) As Walkthrough
            ' Every name includes the tag, so the two tests' venues, zones, groups and events stay
            ' apart.
            Dim v = Saved(Venue.DB, New Venue With {.DisplayName = "Walk venue " & tag})
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Walk zone " & tag, .ZoneNumber = 83, .Venue_Parent = v})
            Dim ug = Saved(UserGroup.DB, New UserGroup With {.DisplayName = "Walkers " & tag})
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Walk steps " & tag})
            ' Level 0 escalation targets attendants of user group ug in the same zone, the same
            ' group the walker is added to below.
            Saved(Escalation.DB, New Escalation With {.EscalationGroup_Parent = eg, .EscalationLevel = 0, .UserGroup_Parent = ug,
                .EscalationType = EscalationType.Same_Zone, .UserTargetType = UserTargetType.Attendant})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Walk " & tag, .Identifier = tag, .EventType = NMApp.service.EventTypes.Server, .EscalationGroup_Parent = eg})
            ' The group's NFCTagId is the tag string. The first test later sends that same string
            ' as NFCMachineId. PlayerAlertTypes stores the event's player alert type as its number
            ' in text.
            Dim g = Saved(NotifyMachineGroup.DB, New NotifyMachineGroup With {.GroupName = "Bar " & tag, .NFCTagId = tag, .PlayerAlertTypes = CStr(CInt(ne.PlayerAlertType))})
            Saved(NMGMachine.DB, New NMGMachine With {.NotifyMachineGroup_Parent = g, .MachineId = m})
            Saved(CMCancel.DB, New CMCancel With {.SName = "Scan " & tag, .CancelType = CMCancel.CancelTypes.All_Machines, .NotifyMachineGroup_Parent = g})
            Dim wt = Saved(Walkthrough.DB, New Walkthrough With {.WalkName = "Round " & tag, .Zone_Parent = z, .NotifyEvent_Parent = ne})
            ' StepOrder orders the steps. Step one is at machine m and carries the tagged group.
            ' Step two is at m + 1 and has no group.
            Saved(WalkthroughStep.DB, New WalkthroughStep With {.StepName = "One", .StepOrder = 0, .Walkthrough_Parent = wt, .SMachineID = CStr(m), .NotifyMachineGroup_Parent = g})
            Saved(WalkthroughStep.DB, New WalkthroughStep With {.StepName = "Two", .StepOrder = 1, .Walkthrough_Parent = wt, .SMachineID = CStr(m + 1)})
            ' The walker signs in to the zone and event with the phone, as the client's login wizard does.
            phone = Saved(ServiceDevice.DB, New ServiceDevice With {.DeviceName = "walk phone " & tag, .DeviceType = DeviceTypes.MobileApp})
            Dim u = Saved(NMUser.DB, New NMUser With {.Name = "walker" & tag})
            Saved(NMUserUGroup.DB, New NMUserUGroup With {.NMUser_Parent = u, .UserGroup_Parent = ug})
            Dim serr = ""
            ' Devices has five empty comma fields and then the phone's key. For example, a key of
            ' 12 gives ",,,,,12", so the key sits in the sixth field.
            NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(u, New UserAvailUpdate With {
                .Devices = ",,,,," & CStr(phone.PrimaryKey), .Zones = CStr(z.PrimaryKey), .NotifyEvents = CStr(ne.PrimaryKey)}, serr)
            ' The walkthrough is only requested to start here. The tests expect step one's call
            ' after the first Cycle.
            Walkthrough.DB.RequestStart(wt)
            Return wt
        End Function

        ''' <summary>
        ''' Returns the live call at machine m, or Nothing if there is none. SingleOrDefault throws
        ''' if two calls share the machine.
        ''' </summary>
        Private Function LiveCall(sb As ServiceBase, m As Integer) As CurrentMessage
            Return sb.MsgHandler.GetCurrentList().SingleOrDefault(Function(c) c.Machine_ID = m)
        End Function

        ''' <summary>
        ''' Reads the run's status straight from WalkthroughRuns. ExecuteScalar takes the first
        ''' column of the first row. If there is no row it returns Nothing, which CInt turns into 0.
        ''' </summary>
        Private Function RunStatus(wt As Walkthrough) As Integer
            Using sc As New SqlClient.SqlConnection("Server=127.0.0.1," & _db.Port & ";Database=SelbeNor;User Id=sa;Password=sa")
                sc.Open()
                Dim cmd As New SqlClient.SqlCommand("SELECT RunStatus FROM WalkthroughRuns WHERE Walkthrough_ID = @w", sc)
                cmd.Parameters.AddWithValue("@w", CInt(wt.PrimaryKey))
                Return CInt(cmd.ExecuteScalar())
            End Using
        End Function

        <Fact>
        Public Sub StepOneScannedAndClosedOnThePhone_RaisesStepTwo_AndTheRunCompletes()
            ServiceConnectionTests.RemoveOtherOutputs()
            Dim phone As ServiceDevice = Nothing
            Dim wt = SaveWalk(8301, "WT1", phone)
            ' This reuses ServiceMessageFlowTests' ServiceAfterLicence, whose Cycle takes the
            ' input list.
            Dim sb As New ServiceMessageFlowTests.ServiceAfterLicence
            sb.InitAfterLicence()
            Try
                ' The first cycle must start the run and raise step one as a live call at 8301.
                sb.Cycle(_none)
                Dim step1 = LiveCall(sb, 8301)
                Assert.NotNull(step1)
                ' The phone scans the step's tag, then closes the call there (the push API's rows).
                For Each st In {AppStatusTypes.NFCAcknowledged, AppStatusTypes.ClosecallwithCommentnoM}
                    Saved(MobileAppMessage.DB, New MobileAppMessage With {.CurrentMessage_ID = step1.PrimaryKey, .Status = st,
                        .ServiceDevice_ID = CInt(phone.PrimaryKey), .NFCMachineId = "WT1"})
                Next
                ' The test runs two cycles after the phone rows before it requires step two's call
                ' at 8302.
                sb.Cycle(_none)
                sb.Cycle(_none)
                Dim step2 = LiveCall(sb, 8302)
                Assert.NotNull(step2)
                ' The CMRemove row points to a stub CurrentMessage that carries only step two's
                ' key. That is the only value the removal needs here.
                CMRemove.DB.SaveObject(New CMRemove With {.CurrentMessage_Parent = New CurrentMessage With {.PrimaryKey = step2.PrimaryKey}})
                sb.Cycle(_none)
                sb.Cycle(_none)
                ' After the last step's call is removed and two more cycles run, the run row in
                ' the database must read Completed.
                Assert.Equal(CInt(NMApp.Misc.WalkthroughRunStatus.Completed), RunStatus(wt))
            Finally
                ' CloseOutputs is in Finally, so outputs opened by InitAfterLicence are closed
                ' even when an assertion fails.
                sb.CloseOutputs()
            End Try
        End Sub

        ''' <summary>
        ''' Machines 8311 and 8312 and the tag WT2 keep this test's rows apart from the first
        ''' test's. Here a plain CloseCall without any NFC scan must still advance the walkthrough.
        ''' </summary>
        <Fact>
        Public Sub StepOneClosedWithThePhonesPlainClose_RaisesStepTwo()
            ServiceConnectionTests.RemoveOtherOutputs()
            Dim phone As ServiceDevice = Nothing
            SaveWalk(8311, "WT2", phone)
            Dim sb As New ServiceMessageFlowTests.ServiceAfterLicence
            sb.InitAfterLicence()
            Try
                sb.Cycle(_none)
                Dim step1 = LiveCall(sb, 8311)
                Saved(MobileAppMessage.DB, New MobileAppMessage With {.CurrentMessage_ID = step1.PrimaryKey, .Status = AppStatusTypes.CloseCall,
                    .ServiceDevice_ID = CInt(phone.PrimaryKey)})
                sb.Cycle(_none)
                sb.Cycle(_none)
                ' Step one's call must be gone and step two's call must be live at m + 1.
                Assert.Null(LiveCall(sb, 8311))
                Assert.NotNull(LiveCall(sb, 8312))
            Finally
                sb.CloseOutputs()
            End Try
        End Sub
    End Class
End Namespace
