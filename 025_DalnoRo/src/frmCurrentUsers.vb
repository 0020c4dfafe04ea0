' Shows the current users in a UserAvailableView that is refreshed every 700 ms, with a live
' average call time item polled every 5 seconds. The constructor gives the view the customisation
' object, and Load applies the customisation items, sets up the average display and starts both
' timers. Most ribbon buttons build event args from the clicked item and pass them to
' frmCurrentMessage.Uv_MenuItemClicked, so the actions are handled in the same place as that
' form's. Customisation mode needs a developer-level login, and the view stops refreshing while it
' is on because Timer1 skips UpdateView. Several interface members return Nothing because this
' form has no message grid, splitter or column header drawer.
Imports NMControls
Imports NMControls.Customisation.[New]


Partial Public Class frmCurrentUsers
    Inherits Form
    Implements LiveAv.IFormWithLiveAverage
    Implements frmManageUsers.IFormWithUserView
    Implements IClientForm
    Implements frmCurrentMessage.PopUpMenuHandler.IUserPopForm


    ''' <summary>
    ''' Set in Load from RepositoryItemLiveAverageCtl1.LAF and may be Nothing, which Load and
    ''' timAverage_Tick both check.
    ''' </summary>
    Public Property _LiveAverageFuncs As LiveAv.LiveAverageFuncs Implements LiveAv.IFormWithLiveAverage._LiveAverageFuncs



    ''' <summary>
    ''' Private, so frmManageUsers can reach the view only through IFormWithUserView.
    ''' </summary>
    Private ReadOnly Property UserView1ss As UserAvailableView Implements frmManageUsers.IFormWithUserView.UserView1
        Get
            Return UserView1
        End Get
    End Property

    Private Sub barCustomise_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCustomise.ItemClick
        Customise()
    End Sub
    ''' <summary>
    ''' Floating customisation window opened by Customise and set to Nothing when
    ''' SetCustomisationItems switches customisation off.
    ''' </summary>
    Dim _FloatIngCust As frmFloatCustUser
    ''' <summary>
    ''' Shows a login dialog at Developer access level and goes on only when its result is OK. The
    ''' dialog is disposed before the result is tested, which works because the result is already
    ''' held in loginResult. On OK, customisation is enabled on this form, so Timer1 stops
    ''' refreshing the view, and a floating frmFloatCustUser owned by this form is shown.
    ''' </summary>
    Public Sub Customise() Implements IClientForm.Customise
        Dim ShowPassword As New frmLogin(NMApp.AccessLevels.Developer)
        Dim loginResult = ShowPassword.ShowDialog()
        ShowPassword.Dispose()
        If loginResult = DialogResult.OK Then
            _cust.EnableCustomisation(Me, True)
            _FloatIngCust = New frmFloatCustUser(_cust, Me)
            _FloatIngCust.Show(Me)



        End If

    End Sub

    ''' <summary>
    ''' Customisation state for this form. It is created with the form and replaced by
    ''' SetCustomisationItems.
    ''' </summary>
    Dim _cust As New CUIUser

    Public Sub SetCustomisationItems(cinfo As ICustInfo, disablecust As Boolean) Implements IClientForm.SetCustomisationItems
        ' Only a CUIUser is accepted. Any other ICustInfo, or Nothing, leaves _cust and the form
        ' unchanged.
        Dim c2 = TryCast(cinfo, CUIUser)
        If c2 IsNot Nothing Then
            _cust = c2
            _cust.SetAllCustomItems(Me, disablecust)
            _cust.SharedDataUIInfo.SetzoneStatusBar(Me)
            ' When disablecust is True, customisation mode is turned off and the floating window
            ' reference is dropped, so the next Timer1 tick refreshes the view again.
            If disablecust Then
                _cust.EnableCustomisation(Me, False)
                _FloatIngCust = Nothing
            End If

        End If


    End Sub
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Dim s = ""
        ' Deserialise runs on _cust before the view is given the object, so the view receives it
        ' already loaded.
        _cust.Deserialise(Me, s)
        ' UserView1 holds this _cust instance. SetCustomisationItems replaces _cust without
        ' reassigning UserView1.Cust, but Timer1 always passes the current _cust to UpdateView.
        UserView1.Cust = _cust
        UserView1.SetLogicItems(NMLogic.Client.BackwardsCompat.Inst, CalviLio.UserView.DeviceHelper.Inst, NMApp.Debugging.MessageServiceDebugger.This)



        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmCurrentUsers_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Ribbon icons are set before the customisation items and status bar are applied to the
        ' form.
        UserAvailableView.UserIconBuilder.SetIcons(RibbonControl1)
        _cust.SetAllCustomItems(Me, True)
        _cust.SharedDataUIInfo.SetzoneStatusBar(Me)

        RepositoryItemLiveAverageCtl1.Parent = Me
        ' Taken from the repository item after its Parent is set to this form. It can be Nothing,
        ' which later code checks for.
        _LiveAverageFuncs = RepositoryItemLiveAverageCtl1.LAF

        Text = _cust.SharedDataUIInfo.Site.SiteName & " Current Users"

        ' Both values are 5000 ms, so the getter's update time matches the timer that calls
        ' GetAverageTimes. Each 5 second tick fetches and repaints once.
        timAverage.Interval = 5000
        LiveAv.AveragecallTimeGetter.Inst.UpdateTimeMS = 5000


        timAverage.Enabled = True
        ' View refresh period. While customisation is enabled a tick still updates the connection
        ' status but skips UpdateView.
        Timer1.Interval = 700



        Timer1.Start()

        ' Deserialise runs before DisplayPeriod is read, so the caption shows the loaded period.
        ' The first fetch here fills the display without waiting 5 seconds for the first
        ' timAverage tick.
        If _LiveAverageFuncs IsNot Nothing Then


            _LiveAverageFuncs.Deserialise()
            barLastMin.Caption = _LiveAverageFuncs.DisplayPeriod
            _LiveAverageFuncs.GetAverageTimes(_cust.SharedDataUIInfo)
            refreshAverage()
        End If

        Dim p1 = UserView1.Location
        Dim p2 = UserView1.Size
        Dim p3 = Me.ClientRectangle.Height
        ' The delete button starts disabled.
        BarDelete.Enabled = False

        ' Registration is initialised before SetRegIcons shows the registration icons for the
        ' site.
        RegApp.Registration.GetReg().Init()
        frmCurrentMessage.SetRegIcons(True, _cust.SharedDataUIInfo.Site, barreg)

    End Sub

    Private Sub frmCurrentUsers_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the 700 ms refresh and disables the view so UpdateView is not called on a closing
        ' form.
        Timer1.Stop()
        UserView1.Disabled = True

    End Sub

    ''' <summary>
    ''' Runs every 700 ms until FormClosing stops it. The current _cust is passed on each tick, so a
    ''' replacement from SetCustomisationItems takes effect at the next tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Not _cust.CustomisationEnabled Then
            UserView1.UpdateView(_cust)
        End If
        ' Connection status is updated on every tick, whether or not customisation is on.
        frmCurrentMessage.SetconStatus(barManageUsers, BarStatusZones)

    End Sub

   
#Region "Average Call Time"


    ''' <summary>
    ''' Invalidates the first link of BarLiveAverage so it repaints with the values from the latest
    ''' GetAverageTimes. BarLiveAverage must have at least one link.
    ''' </summary>
    Private Sub refreshAverage()

        CType(BarLiveAverage.Links.Item(0), DevExpress.XtraBars.BarItemLink).Invalidate()

    End Sub


#End Region

    Private Sub barexit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barexit.ItemClick
        Me.Close()

    End Sub

    Private Sub barcurrentUser_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barManageUsers.ItemClick
        frmCurrentMessage.ShowUsers(Me)
    End Sub

    ''' <summary>
    ''' This form has no message grid, so the popup handler gets Nothing.
    ''' </summary>
    Private ReadOnly Property gvcurrentMessages As DevExpress.XtraGrid.Views.Grid.GridView Implements frmCurrentMessage.PopUpMenuHandler.IUserPopForm.gvcurrentMessage
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' A single property serves as Userview1 for both IUserPopForm and IClientForm.
    ''' </summary>
    Private ReadOnly Property IPopForm_Userview1 As UserAvailableView Implements frmCurrentMessage.PopUpMenuHandler.IUserPopForm.Userview1, IClientForm.userview1
        Get
            Return UserView1
        End Get
    End Property

    Public ReadOnly Property gvcurrentMessage As DevExpress.XtraGrid.Views.Grid.GridView Implements IClientForm.gvcurrentMessage
        Get
            Return Nothing

        End Get
    End Property


    ''' <summary>
    ''' No column header drawer, splitter or message grid exists here, so these members return
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property _chd As AldaZa.GridColumnheaderDrawer Implements IClientForm._chd
        Get
            Return Nothing
        End Get
    End Property


    Public ReadOnly Property form As System.Windows.Forms.Form Implements IClientForm.form
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property spl As Splitter Implements IClientForm.spl
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property rc As DevExpress.XtraBars.Ribbon.RibbonControl Implements IClientForm.rc
        Get
            Return RibbonControl1
        End Get
    End Property

    Public ReadOnly Property rsb As DevExpress.XtraBars.Ribbon.RibbonStatusBar Implements IClientForm.rsb
        Get
            Return RibbonStatusBar1
        End Get
    End Property

    Public ReadOnly Property bsz As DevExpress.XtraBars.BarStaticItem Implements IClientForm.bsz
        Get
            Return BarStatusZones
        End Get
    End Property

    Public ReadOnly Property CMGrid As DevExpress.XtraGrid.GridControl Implements frmCurrentMessage.PopUpMenuHandler.IUserPopForm.CMGrid
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Tells the popup handler this is a user form. It defaults to CustInfoType.User.
    ''' </summary>
    Public Property infotype As CustInfoType = CustInfoType.User Implements frmCurrentMessage.PopUpMenuHandler.IUserPopForm.infotype

#Region "new style"
    Public ReadOnly Property Myaction As System.Action(Of Object) Implements IClientForm.Myaction
        Get
            ' Each call to the returned delegate passes obj to RunSub, which has an empty body
            ' here, so calling it has no effect.
            Return Sub(obj) RunSub(obj)
        End Get
    End Property

    Public Sub RunSub(obj As Object) Implements IClientForm.RunSub

    End Sub
   




    Private _CustomName As String

    Public Property CustomName As String Implements IClientForm.CustomName
        Get
            ' In VB a Nothing string compares equal to "", so an unset or empty custom name falls
            ' back to the form's Name.
            If _CustomName = "" Then
                Return Me.Name
            Else
                Return _CustomName
            End If
        End Get
        Set(value As String)
            _CustomName = value
        End Set
    End Property

    Private Sub BarSendMessage_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSendMessage.ItemClick
        ' Asks the database whether any user is logged in. If none is, a message box is shown and
        ' no action is sent.
        If DAL.OBJ.UserAvailUpdate.DB.UsersAreLoggedIn() Then
            ' GetEventAgs builds the args from the clicked ribbon item, and Uv_MenuItemClicked
            ' acts on them the same way it does for a view menu click.
            Dim UserArgs = UserView1.GetEventAgs(e.Item)
            frmCurrentMessage.Uv_MenuItemClicked(UserView1, UserArgs, Me)
        Else
            MsgBox("No users are logged in to SelbeNor", , "SelbeNor")
        End If
    End Sub


    Private Sub UserView1_FocusRowChanged(sender As UserAvailableView, e As UserAvailableView.UserAEventArgs) Handles UserView1.FocusRowChanged
        ' When the focused row changes, the ribbon captions are updated from the row's args and
        ' then the enabled states are updated from the view.
        UserAvailableView.UserIconBuilder.UpdateCaptions(RibbonControl1, e)

        UserAvailableView.UserIconBuilder.UpdateEnables(RibbonControl1, sender)


    End Sub

    Private Sub UserView1_MenuItemClicked(sender As Object, e As UserAvailableView.UserAEventArgs) Handles UserView1.MenuItemClicked


        ' Menu clicks inside the view use the same shared handler as the ribbon buttons.
        frmCurrentMessage.Uv_MenuItemClicked(sender, e, Me)
    End Sub

    Private Sub timAverage_Tick(sender As Object, e As EventArgs) Handles timAverage.Tick
        ' Does nothing if no live average functions were obtained in Load.
        If _LiveAverageFuncs Is Nothing Then Exit Sub
        _LiveAverageFuncs.GetAverageTimes(_cust.SharedDataUIInfo)

        refreshAverage()
    End Sub

    Private Sub LiveAverage1_Click(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' Double click, single click and a mouse up on the average control all open the same edit
    ''' dialog. On OK they fetch the averages again, repaint, and reset the caption, because the
    ''' edit can change DisplayPeriod.
    ''' </summary>
    Private Sub barAvDisplay_ItemDoubleClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAvDisplay.ItemDoubleClick
        Dim frm As New frmEditAverage(_LiveAverageFuncs)
        Dim editResult = frm.ShowDialog(Me)
        frm.Dispose()
        If editResult = DialogResult.OK Then
            _LiveAverageFuncs.GetAverageTimes(_cust.SharedDataUIInfo)

            refreshAverage()

            barLastMin.Caption = _LiveAverageFuncs.DisplayPeriod
        End If
    End Sub

    Private Sub barAvDisplay_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAvDisplay.ItemClick
        Dim frm As New frmEditAverage(_LiveAverageFuncs)
        Dim editResult = frm.ShowDialog(Me)
        frm.Dispose()
        If editResult = DialogResult.OK Then
            _LiveAverageFuncs.GetAverageTimes(_cust.SharedDataUIInfo)

            refreshAverage()

            barLastMin.Caption = _LiveAverageFuncs.DisplayPeriod
        End If
    End Sub

    ''' <summary>
    ''' Same edit flow as the barAvDisplay handlers, reached from the live average control itself.
    ''' </summary>
    Private Sub RepositoryItemLiveAverageCtl1_MouseUp(sender As Object, e As MouseEventArgs) Handles RepositoryItemLiveAverageCtl1.MouseUp
        Dim frm As New frmEditAverage(_LiveAverageFuncs)
        Dim editResult = frm.ShowDialog(Me)
        frm.Dispose()
        If editResult = DialogResult.OK Then
            _LiveAverageFuncs.GetAverageTimes(_cust.SharedDataUIInfo)

            refreshAverage()

            barLastMin.Caption = _LiveAverageFuncs.DisplayPeriod
        End If

    End Sub

    Private Sub ToolTipController1_BeforeShow(sender As Object, e As DevExpress.Utils.ToolTipControllerShowEventArgs) Handles ToolTipController1.BeforeShow
        ' Cancels every tooltip this controller is about to show.
        e.Show = False

    End Sub

    ''' <summary>
    ''' Each ribbon button from here on uses the same two steps. The clicked item passed to
    ''' GetEventAgs decides which action Uv_MenuItemClicked carries out.
    ''' </summary>
    Private Sub barLogInUser_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLogInUser.ItemClick
        Dim UserArgs = UserView1.GetEventAgs(e.Item)
        frmCurrentMessage.Uv_MenuItemClicked(UserView1, UserArgs, Me)
    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarLogOut.ItemClick
        Dim UserArgs = UserView1.GetEventAgs(e.Item)
        frmCurrentMessage.Uv_MenuItemClicked(UserView1, UserArgs, Me)
    End Sub

    Private Sub BarAddUser_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAddUser.ItemClick
        Dim UserArgs = UserView1.GetEventAgs(e.Item)
        frmCurrentMessage.Uv_MenuItemClicked(UserView1, UserArgs, Me)
    End Sub

    Private Sub barEditUser_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEditUser.ItemClick
        Dim UserArgs = UserView1.GetEventAgs(e.Item)
        frmCurrentMessage.Uv_MenuItemClicked(UserView1, UserArgs, Me)
    End Sub

    Private Sub BarsendToBreak_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarsendToBreak.ItemClick
        Dim UserArgs = UserView1.GetEventAgs(e.Item)
        frmCurrentMessage.Uv_MenuItemClicked(UserView1, UserArgs, Me)
    End Sub

    Private Sub barCancelbreak_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCancelbreak.ItemClick
        Dim UserArgs = UserView1.GetEventAgs(e.Item)
        frmCurrentMessage.Uv_MenuItemClicked(UserView1, UserArgs, Me)
    End Sub

    Private Sub BarChangeNots_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarChangeNots.ItemClick
        Dim UserArgs = UserView1.GetEventAgs(e.Item)
        frmCurrentMessage.Uv_MenuItemClicked(UserView1, UserArgs, Me)
    End Sub

    Private Sub Barchangezones_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles Barchangezones.ItemClick
        Dim UserArgs = UserView1.GetEventAgs(e.Item)
        frmCurrentMessage.Uv_MenuItemClicked(UserView1, UserArgs, Me)
    End Sub

    Private Sub barCreate_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCreate.ItemClick
        Dim UserArgs = UserView1.GetEventAgs(e.Item)
        frmCurrentMessage.Uv_MenuItemClicked(UserView1, UserArgs, Me)
    End Sub

    Private Sub BarChangeUG_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarChangeUG.ItemClick
        Dim UserArgs = UserView1.GetEventAgs(e.Item)
        frmCurrentMessage.Uv_MenuItemClicked(UserView1, UserArgs, Me)
    End Sub

    Private Sub frmCurrentUsers_Closed(sender As Object, e As EventArgs) Handles Me.Closed

    End Sub

#End Region

End Class
