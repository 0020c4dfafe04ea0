Imports System.Windows.Forms
Imports DAL.OBJ
Imports NMApp
Imports Xunit

Namespace DalnoRoTests

    ''' <summary>
    ''' Create Call from Manage Users (frmCreateCall) for a signed-in attendant: the client queues the
    ''' call, and the service's next cycle makes it (SQL Server stand-in).
    ''' </summary>
    <Collection("DAL database")>
    Public Class CreateCallTests
        Inherits DALTests.SavedRowsRemoved
        ''' <summary>
        ''' Test fixture for the database; its Port is what the FrontOffice.Rows and
        ''' FrontOffice.Exec calls connect to.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture

        ''' <summary>
        ''' xUnit builds a new instance for each fact, so RemoveOtherOutputs runs again before every
        ''' test in this class.
        ''' </summary>
        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
            ServiceFuncsTests.ServiceConnectionTests.RemoveOtherOutputs()
        End Sub

        <Fact>
        Public Sub CreateCall_ForAnAttendant_BecomesACallInTheService()
            ' Builds the chain the call needs: venue, then zone z, then machine 8301 in z, and
            ' event ne pointing at group eg, whose level-0 step targets attendants of user group
            ' ug in the same zone.
            Dim v = Saved(Venue.DB, New Venue With {.DisplayName = "Create venue"})
            Dim z = Saved(Zone.DB, New Zone With {.DisplayName = "Create zone", .Venue_Parent = v})
            Dim m = Saved(NMMachine.DB, New NMMachine With {.MachineIdentifier = "8301", .Machine_ID = 8301, .Zone_Parent = z})
            Dim ug = Saved(UserGroup.DB, New UserGroup With {.DisplayName = "Create hosts"})
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Create steps"})
            Saved(Escalation.DB, New Escalation With {.EscalationGroup_Parent = eg, .EscalationLevel = 0, .UserGroup_Parent = ug,
                .EscalationType = EscalationType.Same_Zone, .UserTargetType = UserTargetType.Attendant})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.DisplayName = "Create service", .Identifier = "CC", .EventType = NMApp.service.EventTypes.Call,
                .Dispath_Complete = NMApp.MessageParts.ServiceONOFF.Dispatch, .EscalationGroup_Parent = eg})
            ' Putting u in ug makes u one of the users that eg's step targets.
            Dim u = Saved(NMUser.DB, New NMUser With {.Name = "createann"})
            Saved(NMUserUGroup.DB, New NMUserUGroup With {.NMUser_Parent = u, .UserGroup_Parent = ug})
            ' Created and initialised before the Try, so the Finally only closes the outputs of a
            ' service that exists.
            Dim sb As New ServiceFuncsTests.ServiceMessageFlowTests.ServiceAfterLicence
            sb.InitAfterLicence()
            Try
                ' Queues u as login-pending with zone z and event ne, each given as a single
                ' primary key in string form and no devices. The cycle that follows runs before
                ' Create Call is opened.
                NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(u, New UserAvailUpdate With {.Devices = "", .Zones = CStr(z.PrimaryKey), .NotifyEvents = CStr(ne.PrimaryKey)}, "")
                sb.Cycle(New List(Of ServiceFuncs.ServiceBase.PKStringDRQue.PKStringDR))
                ' CreateCall is invoked through reflection with (u, Nothing, False, Nothing). The
                ' first answer handles the create form and the second handles the message box that
                ' follows. Any further dialog is closed.
                FrontOffice.Answer(Sub() FrontOffice.CallShared(GetType(DalnoRo.frmManageUsers), "CreateCall", u, Nothing, False, Nothing),
                                   Sub(f)
                                       ' The event and machine are set straight on the form's
                                       ' bound NewCalInfo rather than through its editors. The
                                       ' lookup of "barsave" ignores case.
                                       Dim nci = CType(FrontOffice.Field(Of BindingSource)(f, "NewCalInfoBindingSource").DataSource, NMLogic.Misc.CallCreation.NewCalInfo)
                                       nci.NotifyEvent_Parent = ne
                                       nci.NMMachine_Parent = m
                                       FrontOffice.ClickBar(f, "barsave")
                                   End Sub,
                                   Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick())
                ' 2100 ms is the 2 s interval plus 100 ms of margin.
                Threading.Thread.Sleep(2100) ' the service reads the queued updates at most every 2 s
                sb.Cycle(New List(Of ServiceFuncs.ServiceBase.PKStringDRQue.PKStringDR))
                ' Checks the service's in-memory list. The IsNot Nothing test keeps a call without
                ' an event from throwing.
                Assert.Contains(sb.MsgHandler.GetCurrentList(), Function(c) c.NotifyEvent_Parent IsNot Nothing AndAlso c.NotifyEvent_Parent.PrimaryKey = ne.PrimaryKey)
                ' Exactly one row for ne, so the call was made once and not twice.
                Assert.Equal(1, FrontOffice.Rows(_db.Port, "SELECT * FROM CurrentMessages WHERE NotifyEvent_ID = @p0", CInt(ne.PrimaryKey)).Rows.Count)
            Finally
                ' Runs even when an assertion fails. Exec's appended SCOPE_IDENTITY result is
                ' ignored for this DELETE.
                sb.CloseOutputs()
                FrontOffice.Exec(_db.Port, "DELETE FROM CurrentMessages WHERE NotifyEvent_ID = @p0", CInt(ne.PrimaryKey))
            End Try
        End Sub
    End Class

End Namespace
