Imports System.Windows.Forms
Imports DAL.OBJ
Imports NMApp
Imports Xunit

Namespace DalnoRoTests

    ''' <summary>Send to break from Manage Users (frmBreak): the service's next cycle puts the signed-in attendant on that break.</summary>
    <Collection("DAL database")>
    Public Class BreakTests
        Private ReadOnly _db As DALTests.DalDbFixture

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
            FrontOffice.Exec(_db.Port, "DELETE FROM ClientSettings")
            ' This class writes RequireLogOffAuthorisation as 0, where the other classes write 1.
            FrontOffice.Exec(_db.Port, "INSERT INTO ClientSettings (RequiresLoginGeneral, LogOffPemissionLevel, RequireLogOffAuthorisation, RequiresLoginUserAddEdit, AutoClientScreen, AllowTransfers) VALUES (0, 70, 0, 0, 0, 1)")
            ServiceFuncsTests.ServiceConnectionTests.RemoveOtherOutputs()
        End Sub

        <Fact>
        Public Sub SendToBreak_TheServicePutsTheAttendantOnBreak()
            Dim u = FrontOffice.NewUser(AccessLevels.Standard_Read_Only)
            ' Gives the user a login-pending status row with empty devices, zones and notify
            ' events, before the service object is built.
            NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(u, New UserAvailUpdate With {.Devices = "", .Zones = "", .NotifyEvents = ""}, "")
            Dim b As New Break With {.BreakName = "Tea " & Guid.NewGuid.ToString("N").Substring(0, 4), .BreakTimeSeconds = 600}
            Assert.True(Break.DB.SaveObject(b))
            ' The service object is initialised before the break is sent, so the break can reach
            ' it only through the Cycle below.
            Dim sb As New ServiceFuncsTests.ServiceMessageFlowTests.ServiceAfterLicence
            sb.InitAfterLicence()
            ' The user passed on is the copy loaded by GetAttendants, not the object created
            ' above.
            Dim shown = NMUser.DB.GetAttendants().Single(Function(a) a.PrimaryKey = u.PrimaryKey)
            FrontOffice.Answer(Sub() FrontOffice.CallShared(GetType(DalnoRo.frmManageUsers), "SendtoBreak", shown, False, Nothing),
                               Sub(f)
                                   FrontOffice.Field(Of DevExpress.XtraEditors.LookUpEdit)(f, "Break_ParentLookUpEdit").EditValue = b
                                   CType(FrontOffice.Field(Of BindingSource)(f, "UserAvailUpdateBindingSource").DataSource, UserAvailUpdate).Break_Parent = b
                                   FrontOffice.ClickBar(f, "BarSave")
                               End Sub)
            ' One Cycle with an empty message list is enough. Afterwards the service's user has
            ' the break as Break_Parent, and the row's BreakStatus is Break_Start_Acknowledged.
            sb.Cycle(New List(Of ServiceFuncs.ServiceBase.PKStringDRQue.PKStringDR))
            Dim ua = sb.UsersHandler.UserList.Single(Function(a) a.NMUserPK = u.PrimaryKey)
            Assert.Equal(CInt(b.PrimaryKey), CInt(ua.Break_Parent.PrimaryKey))
            Assert.Equal(CInt(BreakStatus.Break_Start_Acknowledged), CInt(FrontOffice.Rows(_db.Port, "SELECT BreakStatus FROM UserAvailUpdates WHERE NMUser_ID = @p0", CInt(u.PrimaryKey)).Rows(0)(0)))
        End Sub
    End Class

End Namespace
