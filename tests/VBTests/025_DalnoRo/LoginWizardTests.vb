Imports System.Windows.Forms
Imports DAL.OBJ
Imports NMApp
Imports NMApp.Users
Imports Xunit

Namespace DalnoRoTests

    ''' <summary>
    ''' Logging an attendant in with the wizard (FrmWizardTest), opened as the program opens it: from
    ''' frmManageUsers.LoginUser inside the client's main window (NMClient.frmMain, the IShowFromMDI
    ''' host). Notify groups, then zones, then a free device; Save asks the service to log in.
    ''' </summary>
    <Collection("DAL database")>
    Public Class LoginWizardTests
        ''' <summary>
        ''' Fixture whose Port is used by the Rows and Exec queries of this class.
        ''' </summary>
        Private ReadOnly _db As DALTests.DalDbFixture

        ''' <summary>
        ''' Before each test, ClientSettings is emptied and refilled, so exactly one settings row
        ''' exists, with login required neither in general nor for user add/edit, and transfers
        ''' allowed.
        ''' </summary>
        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
            FrontOffice.Exec(_db.Port, "DELETE FROM ClientSettings")
            FrontOffice.Exec(_db.Port, "INSERT INTO ClientSettings (RequiresLoginGeneral, LogOffPemissionLevel, RequireLogOffAuthorisation, RequiresLoginUserAddEdit, AutoClientScreen, AllowTransfers) VALUES (0, 70, 1, 0, 0, 1)")
        End Sub

        <Fact>
        Public Sub Wizard_GroupsZonesAndADevice_SavesALoginRequest()
            ' A pager connection and a pager on it. The random four-character suffix keeps device
            ' names apart across runs.
            Dim con As New NMConnection With {.Target = ConnectionTargets.Pager}
            Assert.True(NMConnection.DB.SaveObject(con))
            Dim pager As New ServiceDevice With {.DeviceType = DeviceTypes.Pager, .DeviceName = "Pager " & Guid.NewGuid.ToString("N").Substring(0, 4), .DeviceAddress = "17", .NMConnection_Parent = con}
            Assert.True(ServiceDevice.DB.SaveObject(pager))
            ' One group with one event, and one zone, so each "add all" page has something to add.
            Dim ng As New NotifyGroup With {.GroupName = "Floor"}
            Assert.True(NotifyGroup.DB.SaveObject(ng))
            Assert.True(NotifyEvent.DB.SaveObject(New NotifyEvent With {.NotName = "Jackpot", .NotifyGroup_Parent = ng}))
            Assert.True(Zone.DB.SaveObject(New Zone With {.ZoneName = "Main floor"}))
            Dim u = FrontOffice.NewUser(AccessLevels.Standard_Read_Only)

            Using main As New NMClient.frmMain()
                ' main becomes the host before LoginUser runs. Single then demands exactly one
                ' wizard among main's MDI children.
                DalnoRo.frmCurrentMessage.IShowFromMDI = main
                main.Show()
                Dim failed As Boolean
                FrontOffice.CallShared(GetType(DalnoRo.frmManageUsers), "LoginUser", u, main, failed)
                Dim wiz = main.MdiChildren.OfType(Of DalnoRo.FrmWizardTest)().Single()
                ' The bar item named barAddAllNots is clicked on both the groups page and the
                ' zones page, each followed by barnext.
                FrontOffice.ClickBar(wiz, "barAddAllNots")
                FrontOffice.ClickBar(wiz, "barnext")
                FrontOffice.ClickBar(wiz, "barAddAllNots")
                FrontOffice.ClickBar(wiz, "barnext")
                ' Searches every ListView in the wizard for the item tagged with this pager. CType
                ' throws if any item before it carries a Tag that is not a ServiceDevice.
                Dim item = CalviLioTests.DialogAnswer.AllControls(wiz).OfType(Of ListView)().SelectMany(Function(lv) lv.Items.Cast(Of ListViewItem)()).
                    First(Function(i) CType(i.Tag, ServiceDevice).PrimaryKey = pager.PrimaryKey)
                item.Checked = True
                FrontOffice.ClickBar(wiz, "BarSave")
                ' After save, the wizard may be either disposed or only hidden.
                Assert.True(wiz.IsDisposed OrElse Not wiz.Visible)
            End Using
            ' Called after main is disposed, so the getters started by the screens do not keep
            ' running into later tests.
            FrontOffice.StopDataGetters()

            ' Rows(0) throws if no update row exists for u. The checks then confirm the pending
            ' status, that ng is among the comma-separated groups, and that the pager's NMUser_ID
            ' is u.
            Dim r = FrontOffice.Rows(_db.Port, "SELECT * FROM UserAvailUpdates WHERE NMUser_ID = @p0", CInt(u.PrimaryKey)).Rows(0)
            Assert.Equal(CInt(LoginStatus.Login_Pending), CInt(r("LoginStatus")))
            Assert.Contains(CStr(ng.PrimaryKey), CStr(r("NotifyGroups")).Split(","c))
            Assert.Equal(CInt(u.PrimaryKey), CInt(FrontOffice.Rows(_db.Port, "SELECT NMUser_ID FROM ServiceDevices WHERE ServiceDevice_ID = @p0", CInt(pager.PrimaryKey)).Rows(0)(0)))
        End Sub
    End Class

End Namespace
