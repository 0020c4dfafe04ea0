Imports DAL.OBJ
Imports ServiceFuncs
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Alerts edited in their own dialogs (Alerts list, Edit) are raised by the service's own Init
    ''' and worker cycle (behind the licence check), on a site with a TCP input in one zone.
    ''' </summary>
    <Collection("DAL database")>
    Public Class AlertServiceTests
        Inherits ScreenTestBase
        Private ReadOnly _db As DALTests.DalDbFixture
        Private ReadOnly _none As New List(Of ServiceBase.PKStringDRQue.PKStringDR)
        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        ''' <summary> An alert of the type, edited in the dialog the list's Edit opens: set to the zone, then saved. </summary>
        Private Function SavedInDialog(type As NMApp.AlertTypes, z As Zone, edit As Action(Of Alert)) As Alert
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.GroupName = "Alert steps " & SiteData.Tag})
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.DisplayName = "Alert group " & SiteData.Tag})
            Dim ne = Saved(NotifyEvent.DB, New NotifyEvent With {.NotName = "Alert " & SiteData.Tag, .EventType = NMApp.service.EventTypes.Alarm, .EscalationGroup_Parent = eg, .NotifyGroup_Parent = ng})
            Dim a = Saved(Of Alert)(Alert.DB, New Alert With {.NotifyEvent_Parent = ne, .AlertType = type})
            Dim f = Open(Of SelbeNor.frmAlertsNew)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), Alert).PrimaryKey) = CInt(a.PrimaryKey))
            Pump()
            Answering(Sub() Click(f, "barEdit"), Sub(d)
                                                      Dim al = Rows(Of Alert)(d, "AlertBindingSource").Single()
                                                      al.ZonePKs = CStr(z.PrimaryKey)
                                                      edit(al)
                                                      Click(d, "barSave")
                                                  End Sub)
            Return a
        End Function

        ''' <summary> Runs the service on the flow site (machine m in zone z) and the alert saved by save. </summary>
        Private Function AlertRaised(m As Integer, ident As String, save As Func(Of Zone, Alert), carded As Action(Of ServiceFuncsTests.ServiceMessageFlowTests.ServiceAfterLicence, NMConnection)) As Boolean
            Using flow As New ServiceFuncsTests.ServiceMessageFlowTests(_db)
                ServiceFuncsTests.ServiceConnectionTests.RemoveOtherOutputs()
                Dim z As Zone = Nothing, ne As NotifyEvent = Nothing, ug As UserGroup = Nothing
                Dim incon = flow.SaveSiteAndInput(m, ident, z, ne, ug)
                Dim a = save(z)
                Dim sb As New ServiceFuncsTests.ServiceMessageFlowTests.ServiceAfterLicence
                sb.InitAfterLicence()
                Try
                    carded(sb, incon)
                    sb.Cycle(_none)
                    sb.Cycle(_none)
                    Return sb.MsgHandler.GetCurrentList().Any(Function(c) c.Alert_Parent IsNot Nothing AndAlso c.Alert_Parent.PrimaryKey = a.PrimaryKey)
                Finally
                    sb.CloseOutputs()
                End Try
            End Using
        End Function

        <Fact>
        Public Sub QueueLimitAlertSavedInItsDialog_FiresOnceTheZonesQueueReachesTheLimit()
            Assert.True(AlertRaised(8401, "QL",
                Function(z) SavedInDialog(NMApp.AlertTypes.NotInSafeQueue, z, Sub(al) al.MaxValue = 1),
                Sub(sb, incon)
                    Dim que As New ServiceBase.PKStringDRQue
                    que.AddMessage("8401,QL," & vbCr, incon.PrimaryKey)
                    Dim lst As New List(Of ServiceBase.PKStringDRQue.PKStringDR)
                    que.GetMessages(lst, 10)
                    sb.Cycle(lst)
                End Sub))
        End Sub

        <Fact>
        Public Sub CardTimeAlertSavedInItsDialog_FiresForAMemberCardedInPastItsMinutes()
            Assert.True(AlertRaised(8411, "CT",
                Function(z) SavedInDialog(NMApp.AlertTypes.TimeatMachine, z, Sub(al) al.MaxTimeatMachine = 5),
                Sub(sb, incon)
                    ' The member carded in at the zone's machine ten minutes ago, recorded as the service records a card-in.
                    CardMovement.CreateNewcardInSave(Now.AddMinutes(-10), New CurrentMessage With {.Memberid = "M8411", .Machine_IDString = "8411"})
                    Saved(CardMovement.DB, CardMovement.DB.GetLastmvtByMemberid("M8411"))
                End Sub))
        End Sub
    End Class

End Namespace
