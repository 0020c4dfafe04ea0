' Manages attendant users in a grid, with ribbon actions to log in through a wizard, log out, send
' to or cancel a break, change zones, notifications or user groups, add or edit users, create a
' call and send messages. The shared menu procedures each ask UserAuthorised for permission, show
' a dialog, save and log the change, then report through a ByRef flag whether the grid must
' reload. The form's click handlers pass in the focused row and, when that flag is set, reload
' through GridUpdater and re-evaluate the button states. GridUpdater keeps one NMUser instance per
' primary key, so grid rows stay the same objects; a two-second timer lets it patch changed
' availability data and do a full reload every eleventh tick. Load must complete before the timer
' does any work, because it initialises the builder, fills the grid and opens the _alowGridUpdate
' gate that FormClosing shuts again.
Imports DAL.OBJ
Imports DalnoRo.frmLoginWizard.NGHandler
Imports NMApp
Imports NMApp.Users
Imports DalnoRo.ClientProperties
Imports NMControls.UserAvailableView
Imports NMLogic
Imports CalviLio

Public Class frmManageUsers


#Region " Wizard "
    ''' <summary>
    ''' Created when the type initialises. The NgNuBuilder property recreates it if it is ever
    ''' Nothing, but LoginUser reads this field directly.
    ''' </summary>
    Private Shared _NgNuilder As NgNuilder = New frmLoginWizard.NGHandler.NgNuilder()

    Public Shared ReadOnly Property NgNuBuilder As NgNuilder
        Get
            If _NgNuilder Is Nothing Then _NgNuilder = New NgNuilder
            Return _NgNuilder
        End Get
    End Property
#End Region

#Region "menu options"
    ''' <summary>
    ''' bfailed is set only on a missing connection or when no devices are available. A null user, a
    ''' user already logged in, or refused authorisation all return without setting it.
    ''' </summary>
    Friend Shared Sub LoginUser(ByVal nmu As NMUser, ByVal frmparent As System.Windows.Forms.Form, ByRef bfailed As Boolean)
        If ConnectionCheck.IsConnectionOK = False Then
            MsgBox("No Connection")
            bfailed = True
            Return
        End If

        If ServiceDevice.DB.AreDevicesAvailable = False Then
            MsgBox("No devices available", MsgBoxStyle.OkOnly, "SelbeNor")
            bfailed = True
            Return
        End If

        If nmu Is Nothing Then Return
        If nmu.IsLoggedIn Then Return

        ' Because Log_In_User has no case of its own in UserAuthorised, it takes the general rule:
        ' RequiresLoginGeneral, or ShowClientLogin when there are no client settings, with level
        ' ELMIL.
        Dim authorisation As UserStatControllerBase.RetAlevel = frmManageUsers.UserAuthorised(EventType.Log_In_User, nmu:=Nothing, parent:=frmparent)
        If authorisation.ret = False Then
            Return
        End If


        ' The wizard opens in the parent's MdiParent when it implements IShowFromMDI, else (a parent
        ' shown as a dialog) in the main window set as frmCurrentMessage.IShowFromMDI; with neither
        ' the call does nothing. It shares the builder that Load initialises through NgNuBuilder.
        Dim shower As IShowFromMDI = If(TryCast(frmparent.MdiParent, IShowFromMDI), frmCurrentMessage.IShowFromMDI)
        If shower IsNot Nothing Then
            ' The user and the shared builder are handed to the wizard before Loadpanels runs.
            Dim wizard As FrmWizardTest = shower.Openchild(Of FrmWizardTest)(Nothing, True)
            wizard.setUser(nmu, _NgNuilder)
            wizard.Loadpanels()

        End If

    End Sub

    ''' <summary>
    ''' There is no connection check here, but UserAuthorised makes one. On OK, the user's
    ''' availability child is replaced by the dialog's result before that result is saved and
    ''' logged. Any other dialog result leaves the user and the flag untouched.
    ''' </summary>
    Friend Shared Sub ChangeZones(ByVal nmu As NMUser, ByRef bNeedsRefresh As Boolean, ByVal frmparent As Form)

        If nmu Is Nothing Then Return
        Dim authorisation As UserStatControllerBase.RetAlevel = UserAuthorised(EventType.Change_Zones, Nothing, frmparent)
        If authorisation.ret = False Then
            Return
        End If
        If nmu.UserAvailUpdate_Child Is Nothing Then Return
        Dim frmts As New frmZoneUpdate(nmu.UserAvailUpdate_Child)
        If frmts.ShowDialog = DialogResult.OK Then
            nmu.UserAvailUpdate_Child = frmts.getusa()
            DataBaseSaver.ClientSaver.Inst.SaveUaZoneChange(nmu.UserAvailUpdate_Child)
            AppEventManager.Inst.CreateNonBreakEvent(nmu, NMApp.Reports.AppEvents.ChangeZones, nmu.UserAvailUpdate_Child)
            bNeedsRefresh = True
        End If
    End Sub

    ''' <summary>
    ''' The connection is checked before UserAuthorised checks it again, so a lost connection shows
    ''' "No Connection" only once. The instance passed to the dialog is the one saved, with its
    ''' current LoginStatus; no replacement is taken from the dialog.
    ''' </summary>
    Friend Shared Sub ChangeNotifications(ByVal nmu As NMUser, ByRef bNeedsRefresh As Boolean, ByVal parent As Form)
        If nmu Is Nothing Then Return
        If ConnectionCheck.IsConnectionOK = False Then
            MsgBox("No Connection")
            Return
        End If
        Dim authorisation As UserStatControllerBase.RetAlevel = UserAuthorised(EventType.Change_Notifications, nmu:=Nothing, parent:=parent)
        If authorisation.ret = False Then
            Return
        End If
        If nmu.UserAvailUpdate_Child Is Nothing Then Return

        Dim availUpdate As UserAvailUpdate = nmu.UserAvailUpdate_Child
        Dim frmts As New frmNotificationChange2(availUpdate)
        If frmts.ShowDialog = DialogResult.OK Then
            DataBaseSaver.ClientSaver.Inst.SaveUaNotificationChange(availUpdate, availUpdate.LoginStatus)
            AppEventManager.Inst.CreateNonBreakEvent(nmu, NMApp.Reports.AppEvents.ChangeselbeNor, availUpdate)
            bNeedsRefresh = True
        End If

    End Sub

    ''' <summary>
    ''' Makes no authorisation check. It returns True whenever a UserAvailable exists, whether given
    ''' or looked up from nmu, whatever the dialog returns. False means no record was found and no
    ''' dialog was shown. The flag is set only on OK.
    ''' </summary>
    Friend Shared Function CreateCall(ByVal nmu As NMUser, ByVal ua As UserAvailable, ByRef bNeedsRefresh As Boolean, parent As Form) As Boolean
        If ua Is Nothing Then ua = DAL.OBJ.UserAvailable.DB.GetUAFromNM(nmu)
        If ua IsNot Nothing Then
            Dim frmua As New frmCreateCall(ua)
            If frmua.ShowDialog = DialogResult.OK Then
                bNeedsRefresh = True
            End If
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns a RetAlevel that carries success and the access level in force. The event type
    ''' decides two things: whether a login prompt is needed, and the required level. Example:
    ''' Edit_User with no ClientSetting row and ShowClientLogin False gives RetAlevel(True,
    ''' Getloglevelrequired(nmu)) with no prompt. With the prompt turned on, the outcome comes from
    ''' CheckUserLogin instead.
    ''' </summary>
    Public Shared Function UserAuthorised(ByVal etype As NMControls.UserAvailableView.EventType, Optional nmu As NMUser = Nothing, Optional parent As Form = Nothing) As CalviLio.UserStatControllerBase.RetAlevel
        Dim arequired As AccessLevels
        'return false if no access
        If CalviLio.ConnectionCheck.IsConnectionOK = False Then
            MsgBox("No Connection")
            Return New CalviLio.UserStatControllerBase.RetAlevel(False)
        End If
        Dim cl As ClientSetting = ClientSetting.DB.GetOne
        Dim blogin As Boolean
        Select Case etype
            Case EventType.Log_Out
                If nmu IsNot Nothing Then
                    If nmu.CannotLogOut Then
                        ' A user marked CannotLogOut is refused before any settings are read, and
                        ' arequired is still unassigned at this point.
                        Return New CalviLio.UserStatControllerBase.RetAlevel(False, arequired)
                    End If

                End If

                If cl IsNot Nothing Then
                    blogin = cl.RequireLogOffAuthorisation
                    arequired = cl.LogOffPemissionLevel
                Else
                    ' Without client settings, logging out always needs a login at ELMIL.
                    blogin = True
                    arequired = AccessLevels.ELMIL
                End If

            Case EventType.Add_User, EventType.Edit_User
                If cl IsNot Nothing Then
                    blogin = cl.RequiresLoginUserAddEdit
                Else
                    blogin = ClientRegistry.Inst.ShowClientLogin
                End If

                ' Editing asks for a level derived from the user being edited; adding, where no
                ' user is given, asks for ELMIL.
                If nmu IsNot Nothing Then
                    arequired = UserStatControllerBase.Getloglevelrequired(nmu)
                Else
                    arequired = AccessLevels.ELMIL
                End If

            Case Else
                If cl IsNot Nothing Then
                    blogin = cl.RequiresLoginGeneral
                Else
                    blogin = ClientRegistry.Inst.ShowClientLogin
                End If
                arequired = AccessLevels.ELMIL

        End Select

        If blogin Then
            Return CalviLio.UserStatController.Inst.CheckUserLogin(arequired, parent)
        Else
            Return New CalviLio.UserStatControllerBase.RetAlevel(True, arequired)
        End If

    End Function
    ''' <summary>
    ''' The level in the authorisation result, whether from the login check or from the default
    ''' ELMIL, is passed on to the user editor.
    ''' </summary>
    Friend Shared Sub AddUser(ByRef bNeedsRefresh As Boolean, ByVal frmparent As Form)

        Dim authorisation As UserStatControllerBase.RetAlevel = UserAuthorised(EventType.Add_User, Nothing, frmparent)
        If authorisation.ret = False Then
            Return
        End If
        Dim frm As New frmUserEdit2(Nothing, authorisation.alevel, True)
        If frm.ShowDialog(frmparent) = DialogResult.OK Then
            bNeedsRefresh = True

        End If
    End Sub
    ''' <summary>
    ''' The user is passed to UserAuthorised so that the required level depends on who is being
    ''' edited.
    ''' </summary>
    Friend Shared Sub EditUser(ByVal nmu As NMUser, ByRef bNeedsRefresh As Boolean, ByVal frmparent As Form)

        If nmu Is Nothing Then Return
        Dim authorisation As UserStatControllerBase.RetAlevel = UserAuthorised(EventType.Edit_User, nmu, frmparent)
        If authorisation.ret = False Then
            Return
        End If
        Dim frm As New frmUserEdit2(nmu, authorisation.alevel, True)

        If frm.ShowDialog(frmparent) = DialogResult.OK Then
            bNeedsRefresh = True
        End If

    End Sub
    ''' <summary>
    ''' The returned level is not used here. The availability child may be Nothing when it reaches
    ''' frmBreak. On OK, the caller only refreshes the view and does not reload.
    ''' </summary>
    Friend Shared Sub SendtoBreak(ByVal nmu As NMUser, ByRef bNeedsRefresh As Boolean, ByVal parent As Form)
        If nmu Is Nothing Then Return
        If UserAuthorised(EventType.Send_to_Break, parent:=parent).ret = False Then
            Return
        End If

        Dim frmbreak As New frmBreak(nmu, nmu.UserAvailUpdate_Child)
        If frmbreak.ShowDialog = DialogResult.OK Then
            bNeedsRefresh = True
        End If
    End Sub
    ''' <summary>
    ''' bNeedsRefresh stays unchanged, so the caller's reload branch does not run and the grid
    ''' catches up on a later timer tick. The cancel-break event is created whatever the controller
    ''' reports. Any text it returns in frmResult is shown afterwards.
    ''' </summary>
    Friend Shared Sub CancelBreak(ByVal nmu As NMUser, ByRef bNeedsRefresh As Boolean, ByVal frmparent As Form)
        If nmu Is Nothing Then Return
        Dim authorisation As UserStatControllerBase.RetAlevel = UserAuthorised(EventType.Cancel_Break, parent:=frmparent)
        If authorisation.ret = False Then
            Return
        End If
        Dim frmResult As String = ""
        UAUController.Inst.CancelBreak(nmu, frmResult)

        AppEventManager.Inst.CreateEvent(nmu, NMApp.Reports.AppEvents.CancelBreakUser, nmu.BreakStatus, nmu.UserAvailUpdate_Child)
        If frmResult <> "" Then
            MsgBox(frmResult, , "SelbeNor")
        End If
    End Sub
    Friend Shared Sub ChangeUserGroups(ByVal nmu As NMUser, ByRef bNeedsRefresh As Boolean, ByVal frmparent As Form)
        If nmu Is Nothing Then Return
        Dim authorisation As UserStatControllerBase.RetAlevel = UserAuthorised(EventType.Change_User_Groups, parent:=frmparent)
        If authorisation.ret = False Then
            Return
        End If
        ' DevicesChanged is reset before the group dialog opens.
        nmu.DevicesChanged = False
        If nmu Is Nothing Then Return
        If Devices2017_111_10.UserGroupHandler.showUserGroupChange(nmu) Then
            bNeedsRefresh = True
        End If
    End Sub
    ''' <summary>
    ''' Authorisation comes before the null check, and the user is passed so CannotLogOut can
    ''' refuse. A busy user gets a choice dialog that does the work and decides whether to refresh.
    ''' Anyone else is logged out at once with status LoggedOut and a logout event.
    ''' </summary>
    Friend Shared Sub LogOut(ByVal nmu As NMUser, ByRef bNeedsRefresh As Boolean, ByVal frmparent As Form)
        If UserAuthorised(EventType.Log_Out, nmu, frmparent).ret = False Then
            Return
        End If
        If nmu Is Nothing Then Return
        If DAL.OBJ.UserAvailable.DB.UserAvailableIsBusy(nmu) Then
            Dim frmHandler As New frmLogoutChoice(nmu)
            If frmHandler.ShowDialog = DialogResult.OK Then
                bNeedsRefresh = True
                Return
            End If
        Else
            NMLogic.DataBaseSaver.ServiceSaver.Inst.LogoutUAUorPending(nmu, LoginStatus.LoggedOut)
            AppEventManager.Inst.CreateNonBreakEvent(nmu, NMApp.Reports.AppEvents.LogoutUser, nmu.UserAvailUpdate_Child)
            bNeedsRefresh = True
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Keeps the grid's user objects and decides between patching them in place and rebuilding the
    ''' binding list. Its dictionary is separate from the form's dictnmu field.
    ''' </summary>
    Private Class GridUpdater
        Private _frm As frmManageUsers

        Public Sub New(ByVal parent As frmManageUsers)
            _frm = parent
        End Sub
        ''' <summary>
        ''' Keyed by PrimaryKey. The first instance seen for a key stays for the life of the form,
        ''' and the binding list is built from these instances.
        ''' </summary>
        Private dictnmu As Dictionary(Of Integer, NMUser) = New Dictionary(Of Integer, NMUser)
        Private reloadCounter As Integer

        ''' <summary>
        ''' The counter starts at 0, and each of the first ten calls patches the grid and increments
        ''' it. The eleventh call finds 10, resets it and does a full reload. At the two-second
        ''' timer interval, that is one full reload about every 22 seconds.
        ''' </summary>
        Public Sub RedrawGrid()

            If reloadCounter >= 10 Then
                reloadCounter = 0
                RefreshGridandUserGroups()
                Return
            End If
            UpdateGrid()
            reloadCounter += 1

        End Sub
        ''' <summary>
        ''' Reads the attendants fresh and compares each known user's stored availability child with
        ''' the new one through FoundDiff. A stored null child replaced by a new non-null one also
        ''' counts as a change. Any change copies the new child onto the stored instance. A key not
        ''' yet in the dictionary only sets bFound2: the view redraws, but the new user joins the
        ''' binding list at the next full reload.
        ''' </summary>
        Private Sub UpdateGrid()

            Dim lst As List(Of NMUser) = DAL.OBJ.NMUser.DB.GetAttendants
            CalviLio.UserView.DeviceHelper.Inst.UpdateUserAvailableNames(lst, True)
            Dim bfound As Boolean
            Dim uau, uauchild As DAL.OBJ.UserAvailUpdate
            Dim ff As NMUser
            Dim bNeedsUpdate As Boolean
            Dim bFound2 As Boolean
            For Each nmu As NMUser In lst
                If dictnmu.ContainsKey(nmu.PrimaryKey) Then
                    bfound = False
                    ff = dictnmu(nmu.PrimaryKey)
                    uauchild = ff.UserAvailUpdate_Child
                    uau = nmu.UserAvailUpdate_Child
                    If uauchild IsNot Nothing Then
                        If uauchild.FoundDiff(uau) Then
                            bfound = True
                        End If
                    Else
                        If uau IsNot Nothing Then
                            ff.UserAvailUpdate_Child = uau
                            bfound = True
                        End If
                    End If
                    If bfound Then
                        bNeedsUpdate = True
                        ff.UserAvailUpdate_Child = uau
                    End If
                Else
                    bFound2 = True
                End If
            Next
            If bFound2 Or (bNeedsUpdate) Then
                _frm.GridView1.RefreshData()
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds the binding list in database order. New keys add their fresh instance to the
        ''' dictionary. Known keys keep the stored instance, and the freshly read one is dropped, so
        ''' its newer values arrive only through UpdateGrid or updateusergroups. Users no longer
        ''' returned leave the list but stay in the dictionary.
        ''' </summary>
        Friend Sub LoadGrid()
            Dim lst As List(Of NMUser) = DAL.OBJ.NMUser.DB.GetAttendants
            CalviLio.UserView.DeviceHelper.Inst.UpdateUserAvailableNames(lst, True)
            Dim lst2 As New List(Of NMUser)
            For Each nmu As NMUser In lst
                If dictnmu.ContainsKey(nmu.PrimaryKey) = False Then
                    dictnmu.Add(nmu.PrimaryKey, nmu)
                    lst2.Add(nmu)
                Else
                    lst2.Add(dictnmu(nmu.PrimaryKey))
                End If
            Next
            _frm.NMUserBindingSource.DataSource = lst2
        End Sub

        ''' <summary>
        ''' Reads all users, not only attendants, and copies group lists onto stored instances only.
        ''' Keys the grid does not hold are ignored.
        ''' </summary>
        Friend Sub updateusergroups()
            Dim lst As List(Of NMUser) = DAL.OBJ.NMUser.DB.Getall
            For Each nmu As NMUser In lst
                If dictnmu.ContainsKey(nmu.PrimaryKey) Then
                    dictnmu(nmu.PrimaryKey).NMUserUGroup_List = nmu.NMUserUGroup_List
                End If
            Next
        End Sub

        ''' <summary>
        ''' LoadGrid runs first so that users new since the last load are in the dictionary before
        ''' their groups are copied.
        ''' </summary>
        Friend Sub RefreshGridandUserGroups()
            LoadGrid()
            updateusergroups()
            _frm.GridView1.RefreshData()
        End Sub
    End Class
    ''' <summary>
    ''' True only from the end of Load until FormClosing; the timer tick does nothing while it is
    ''' False.
    ''' </summary>
    Private _alowGridUpdate As Boolean
#Region "events"
    ''' <summary>
    ''' The second constructor keeps the form it is given in _frmcurrent.
    ''' </summary>
    Public Interface IFormWithUserView
        ReadOnly Property UserView1 As NMControls.UserAvailableView
    End Interface

    Private _frmcurrent As IFormWithUserView

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


    End Sub
    Public Sub New(ByVal frm As IFormWithUserView)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _frmcurrent = frm
    End Sub
#End Region

    Private dictnmu As Dictionary(Of Integer, NMUser) = New Dictionary(Of Integer, NMUser)
    ''' <summary>
    ''' Built during field initialisation with Me; at that point the updater only stores the
    ''' reference.
    ''' </summary>
    Private _GridUpdater As GridUpdater = New GridUpdater(Me)
    Private Shared _Upo As UserPageOption
    ''' <summary>
    ''' Reads the options from the database on every access and falls back to a new default object
    ''' when none exists. The cached field is overwritten each time.
    ''' </summary>
    Private Shared ReadOnly Property UPO As UserPageOption
        Get
            _Upo = UserPageOption.DB.GetOne
            If _Upo Is Nothing Then _Upo = New UserPageOption()
            Return _Upo
        End Get
    End Property


    ''' <summary>
    ''' The gate is closed and the timer stopped so that no tick touches the grid while the form
    ''' closes.
    ''' </summary>
    Private Sub frmAttendantLogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _alowGridUpdate = False
        Timer1.Enabled = False

    End Sub

    ''' <summary>
    ''' Order matters: the builder is initialised for the wizard, grid defaults are applied before
    ''' the data is bound, and groups are copied after LoadGrid has filled the dictionary. The saved
    ''' layout is applied over the bound grid. The timer starts last, once _alowGridUpdate is True.
    ''' </summary>
    Private Sub frmAttendantLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NgNuBuilder.Init()
        NMControls.UserAvailableView.UserIconBuilder.SetIcons(RibbonControl1)
        ControlBox = False

        AldaZa.GridEditDefaults.Inst.SetDefaults(Of NMUser)(GridView1, False)
        AldaZa.GridEditDefaults.SetToListBoxMode(gvZones)
        AldaZa.GridEditDefaults.SetToListBoxMode(gvNotifyEvents)

        gvZones.Columns(0).Caption = ObjectNames.GetNamePlural(Of Zone)()
        gvNotifyEvents.Columns(0).Caption = ObjectNames.GetNamePlural(Of NotifyEvent)()
        _GridUpdater.LoadGrid()
        _GridUpdater.updateusergroups()
        ' The layout file is resolved against the working directory. A file that cannot be
        ' restored is ignored, and the default layout stays.
        If System.IO.File.Exists("Manageusersgrid.xml") Then
            Try
                GridView1.RestoreLayoutFromXml("Manageusersgrid.xml")
            Catch ex As Exception

            End Try

        End If
        GridView1.RefreshData()
        _alowGridUpdate = True
        Timer1.Interval = 2000
        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Works on the form's dictnmu. When the key is present, TryGetValue replaces the nmu argument
    ''' with the stored instance, which then gets the group list read from the database.
    ''' </summary>
    Private Sub UpdateUserGroup(ByVal nmu As NMUser)
        Dim rnmu As NMUser = NMUser.DB.GetNMUserandGroups(nmu)
        If rnmu Is Nothing Then Return
        Dim blnmulist As List(Of NMUser) = NMUserBindingSource.DataSource
        If dictnmu.TryGetValue(nmu.PrimaryKey, nmu) Then
            nmu.NMUserUGroup_List = rnmu.NMUserUGroup_List
        End If
    End Sub

#Region "menu options"
    ''' <summary>
    ''' Starts the login wizard for the focused row. bfailed is not inspected, and the grid is not
    ''' refreshed here.
    ''' </summary>
    Public Sub Showsetup()
        Dim nmu As NMUser = GridView1.GetRow(GridView1.FocusedRowHandle)
        Dim bfailed As Boolean
        If nmu IsNot Nothing Then
            LoginUser(nmu, Me, bfailed)
        End If

    End Sub
    Private Sub BarButtonItem2_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub


    Private Sub BarSetup_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSetup.ItemClick

        Showsetup()
    End Sub

    ''' <summary>
    ''' Like most handlers below, this starts the flag at False, passes the focused row, and only on
    ''' a reported change does a full reload followed by UpdateEnables.
    ''' </summary>
    Private Sub barNotChange_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barNotChange.ItemClick
        Dim bNeedsRefresh As Boolean
        ChangeNotifications(CType(GridView1.GetRow(GridView1.FocusedRowHandle), NMUser), bNeedsRefresh, Me)
        If bNeedsRefresh Then
            _GridUpdater.RefreshGridandUserGroups()
            UpdateEnables()
        End If
    End Sub

    Private Sub barZoneChange_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barZoneChange.ItemClick
        Dim bNeedsRefresh As Boolean
        ChangeZones(CType(GridView1.GetRow(GridView1.FocusedRowHandle), NMUser), bNeedsRefresh, Me)
        If bNeedsRefresh Then
            _GridUpdater.RefreshGridandUserGroups()
            UpdateEnables()
        End If
    End Sub

    Private Sub barUser_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barUser.ItemClick
        Dim bNeedsRefresh As Boolean
        AddUser(bNeedsRefresh, Me)
        If bNeedsRefresh Then
            _GridUpdater.RefreshGridandUserGroups()
            UpdateEnables()
        End If
    End Sub

    Private Sub BarUserEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarUserEdit.ItemClick
        Dim bNeedsRefresh As Boolean
        EditUser(CType(GridView1.GetRow(GridView1.FocusedRowHandle), NMUser), bNeedsRefresh, Me)
        If bNeedsRefresh Then
            _GridUpdater.RefreshGridandUserGroups()
            UpdateEnables()
        End If
    End Sub

    Private Sub barLogout_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLogout.ItemClick
        Dim bNeedsRefresh As Boolean
        LogOut(CType(GridView1.GetRow(GridView1.FocusedRowHandle), NMUser), bNeedsRefresh, Me)
        If bNeedsRefresh Then
            _GridUpdater.RefreshGridandUserGroups()
            UpdateEnables()
        End If
    End Sub

    ''' <summary>
    ''' Only redraws the view; a full reload waits for the timer.
    ''' </summary>
    Private Sub barBreak_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barBreak.ItemClick
        Dim bNeedsRefresh As Boolean
        SendtoBreak(CType(GridView1.GetRow(GridView1.FocusedRowHandle), NMUser), bNeedsRefresh, Me)
        If bNeedsRefresh Then
            GridView1.RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Opens only when someone is logged in. A focused row preselects that user's UserAvailable as
    ''' the recipient. The dialog is disposed explicitly because a form shown with ShowDialog is not
    ''' disposed when it closes.
    ''' </summary>
    Private Sub barSend_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSendMessage.ItemClick
        If UserAvailUpdate.DB.UsersAreLoggedIn() Then
            Dim frmsend As frmChooseUserSend
            Dim nmu As NMUser = CType(GridView1.GetRow(GridView1.FocusedRowHandle), NMUser)
            If nmu IsNot Nothing Then
                Dim ua As UserAvailable = DAL.OBJ.UserAvailable.DB.GetUAFromNM(nmu)
                frmsend = New frmChooseUserSend(ua)
            Else
                frmsend = New frmChooseUserSend()
            End If
            frmsend.ShowDialog(Me)
            frmsend.Dispose()
            Return
        End If
        MsgBox("No users are logged in to SelbeNor", MsgBoxStyle.OkOnly, "SelbeNor")
    End Sub

    Private Sub barCancelBreak_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCancelBreak.ItemClick
        Dim bNeedsRefresh As Boolean
        CancelBreak(CType(GridView1.GetRow(GridView1.FocusedRowHandle), NMUser), bNeedsRefresh, Me)
        If bNeedsRefresh Then
            _GridUpdater.RefreshGridandUserGroups()
            UpdateEnables()
        End If
    End Sub

    ''' <summary>
    ''' Besides the reload, the shared UserAvailableListGetter2 list is re-initialised so it
    ''' reflects the new group membership.
    ''' </summary>
    Private Sub barChangeUserGroups_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barChangeUserGroups.ItemClick
        Dim bNeedsRefresh As Boolean
        ChangeUserGroups(CType(GridView1.GetRow(GridView1.FocusedRowHandle), NMUser), bNeedsRefresh, Me)
        If bNeedsRefresh Then
            _GridUpdater.RefreshGridandUserGroups()
            GridView1.RefreshData()
            CalviLio.UserView.UserAvailableListGetter2.Inst.Initusers()
        End If
    End Sub

    ''' <summary>
    ''' The reload happens only when CreateCall found a record and its dialog returned OK.
    ''' </summary>
    Private Sub barCreateCall_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCreateCall.ItemClick
        Dim bNeedsRefresh As Boolean
        If CreateCall(CType(GridView1.GetRow(GridView1.FocusedRowHandle), NMUser), Nothing, bNeedsRefresh, Me) Then
            If bNeedsRefresh Then
                _GridUpdater.RefreshGridandUserGroups()
                UpdateEnables()
            End If
        End If
    End Sub

    Private Sub GridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.DoubleClick
        Showsetup()
    End Sub
#End Region
    Private Sub GridView1_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        UpdateEnables()
    End Sub

    ''' <summary>
    ''' Sets button states from the focused user. Login state decides setup, logout, zones,
    ''' notifications, messaging and call creation, and LunchBreak or Busy then turn off logout,
    ''' notifications and zones. Example: a logged-in user on LunchBreak with zones keeps Send
    ''' Message and Create Call, while Break follows EnableBreak and Cancel Break follows
    ''' Break_Parent. A user with no availability record loses call, notifications and both break
    ''' buttons, and the side panel is hidden.
    ''' </summary>
    Private Sub UpdateEnables()

        Dim nmu As NMUser = GridView1.GetRow(GridView1.FocusedRowHandle)

        If nmu IsNot Nothing Then
            If nmu.IsLoggedIn Then
                barSendMessage.Caption = "Send Message To " & nmu.NMUserName
            Else
                barSendMessage.Caption = "Send Message To User"
            End If
            BarUserEdit.Enabled = True
            BarSetup.Enabled = Not nmu.IsLoggedIn
            barLogout.Enabled = nmu.IsLoggedIn
            barNotChange.Enabled = nmu.IsLoggedIn
            barZoneChange.Enabled = nmu.IsLoggedIn
            barSendMessage.Enabled = nmu.IsLoggedIn
            barCreateCall.Enabled = nmu.IsLoggedIn
            ' When the user has an availability record, the Break_Parent check further down
            ' overrides this.
            If nmu.IsLoggedIn = False Then
                barCancelBreak.Enabled = False
            End If
            If nmu.UserAvailUpdate_Child IsNot Nothing Then
                If nmu.UserAvailUpdate_Child.LoginStatus = LoginStatus.LunchBreak Then
                    barLogout.Enabled = False
                    barNotChange.Enabled = False
                    barZoneChange.Enabled = False
                ElseIf nmu.UserAvailUpdate_Child.LoginStatus = LoginStatus.Busy Then
                    barLogout.Enabled = False
                    barNotChange.Enabled = False
                    barZoneChange.Enabled = False
                End If

                Dim keyList As String = nmu.UserAvailUpdate_Child.Zones
                ' The right panel is shown only when the user has zones. When NotifyEvents is
                ' empty, the notification binding source is set to an empty list.
                pnlRight.Visible = (keyList <> "")
                ' When the user has no zones, the zone binding source keeps its previous list, but
                ' the panel is hidden.
                If keyList <> "" Then
                    ZoneBindingSource.DataSource = Zone.DB.GetZones(keyList)


                End If
                keyList = nmu.UserAvailUpdate_Child.NotifyEvents
                If keyList <> "" Then
                    NotifyEventBindingSource.DataSource = NotifyEvent.DB.GetNotifyEvents(keyList)
                Else
                    NotifyEventBindingSource.DataSource = New List(Of NotifyEvent)()
                End If


                barBreak.Enabled = nmu.EnableBreak
                barCancelBreak.Enabled = (nmu.UserAvailUpdate_Child.Break_Parent IsNot Nothing)

            Else
                barCreateCall.Enabled = False
                barNotChange.Enabled = False
                barCancelBreak.Enabled = False
                barBreak.Enabled = False
                pnlRight.Visible = False

            End If
        Else
            barCancelBreak.Enabled = False
            barSendMessage.Enabled = False
            pnlRight.Visible = False
            pnlRight.Visible = False
            barLogout.Enabled = False
            BarSetup.Enabled = False
            barBreak.Enabled = False
            BarUserEdit.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Runs every 2000 ms once Load has started the timer. UpdateEnables follows each redraw so
    ''' that button states track status changes made elsewhere.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If _alowGridUpdate = True Then
            _GridUpdater.RedrawGrid()
            UpdateEnables()
        End If


    End Sub
    Private Sub GridView1_StartSorting(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.StartSorting

    End Sub

    Private Sub barSaveLayout_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSaveLayout.ItemClick

        Try
            ' Writes to the same relative file name that Load restores from.
            GridView1.SaveLayoutToXml("Manageusersgrid.xml")
        Catch ex As Exception
            MsgBox("The layout could not be saved: " & ex.Message, MsgBoxStyle.OkOnly, "SelbeNor")
        End Try


    End Sub
    Private Sub frmManageUsers2017_11_10_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The users grid fills the client width left beside the zone grid, less one pixel.
        gcUsers.Width = ClientRectangle.Width - gczone.Width - 1
    End Sub


#Region "events"

    ''' <summary>
    ''' Image columns keep their own drawing. In the name column only the focused row is painted,
    ''' with a navy background and white text. e.Handled stops the default drawing of that cell.
    ''' </summary>
    Private Sub gvUserAvailable_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        If e.Column.FieldName = DAL.OBJ.UserAvailable.NProp.Images Or e.Column.FieldName = DAL.OBJ.UserAvailable.NProp.UserGroupImages Then Return

        If e.Column.FieldName = NMUser.Prop.NMUserName.ToString Then
            If e.RowHandle = gv.FocusedRowHandle Then
                e.Cache.FillRectangle(Color.Navy, e.Bounds)
                e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds, Brushes.White)
                e.Handled = True
            End If
        End If

    End Sub
#End Region

End Class
