' A three-step login wizard where the user picks notification groups, then zones, then devices,
' and saves the result as a pending login availability update. The shared toolbar buttons (Add,
' Add All, Remove, Next) act on the handler for the current stage, and `_currentStage` together
' with `SetVisibleStage` decides which grids, panels and buttons are shown. Each `Next` click
' writes the stage's selection into the `UserAvailUpdate` held by `UserAvailUpdateBindingSource`,
' and Save adds the devices and persists it. Callers must call `setUser` before `Loadpanels`,
' because `Loadpanels` initialises the group handler that `setUser` creates.
Imports DAL.OBJ
Imports NMLogic
Imports CalviLio
Imports NMApp
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils.Filtering.Internal
Imports DalnoRo.frmLoginWizard
Imports DevExpress.XtraEditors

Public Class FrmWizardTest
    Implements frmLoginWizard.NGHandler.IFrmLoginWizard
    Implements ZoneHandler.IWizard

    ''' <summary>
    ''' Devices and Notifications take the values 3 and 4 by following Zones; only the first three
    ''' stages are handled by `barnext_ItemClick` and `SetVisibleStage`.
    ''' </summary>
    Public Enum Stage
        NotificationGroups = 1
        Zones = 2
        Devices
        Notifications
    End Enum

    Private Sub barexit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barexit.ItemClick
        Me.Close()
    End Sub

    Private _nmUser As NMUser
    Private _DeviceHandler As Devicehandler
    ''' <summary>
    ''' Starts at NotificationGroups and only moves forward in `barnext_ItemClick`; it decides which
    ''' handler the shared toolbar buttons drive.
    ''' </summary>
    Private _currentStage As Stage = Stage.NotificationGroups

    ''' <summary>
    ''' In the Devices stage neither branch matches, so the click does nothing; `SetVisibleStage`
    ''' hides this button there anyway.
    ''' </summary>
    Private Sub BarAdd_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick

        If _currentStage = Stage.NotificationGroups Then

            _ngh.AddGroup()

        ElseIf _currentStage = Stage.Zones Then

            _zh.Addzone()
        End If
    End Sub

    Private Sub barAddAllNots_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAddAllNots.ItemClick
        If _currentStage = Stage.NotificationGroups Then

            _ngh.AddAll()

        ElseIf _currentStage = Stage.Zones Then

            _zh.AddAllZones()
        End If
    End Sub

    ''' <summary>
    ''' The Else branch covers every stage except NotificationGroups, so Devices would also reach
    ''' `RemoveZone`, but `SetVisibleStage` hides Remove in that stage.
    ''' </summary>
    Private Sub barRemove_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barRemove.ItemClick
        If _currentStage = Stage.NotificationGroups Then

            _ngh.RemoveGroup()
        Else
            _zh.RemoveZone()
        End If
    End Sub

    ''' <summary>
    ''' Advances exactly one stage, and only after validating the selection and copying it into the
    ''' shared `UserAvailUpdate` with `UpdateUae`. In the Devices stage no case matches, so a click
    ''' is ignored.
    ''' </summary>
    Private Sub barnext_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barnext.ItemClick
        Select Case _currentStage
            Case Stage.NotificationGroups

                If Not _ngh.OneChosen Then
                    MsgBox("Please select at least one Notification Group", , "SelbeNor")
                    Exit Sub
                End If

                _ngh.UpdateUae(GetUsa)
                _currentStage = Stage.Zones
                Me._DeviceHandler.HidePanels()

                Me.SetVisibleStage()

            Case Stage.Zones

                ' Zones are validated by counting the target list, whereas groups rely on the
                ' handler's `OneChosen` flag.
                If _zh.Targetlist.Count = 0 Then
                    MsgBox("Please select at least one Zone", , "SelbeNor")
                    Exit Sub
                End If

                Me._zh.UpdateUae(GetUsa)

                Me._currentStage = Stage.Devices

                Me.SetVisibleStage()

        End Select
    End Sub
    ''' <summary>
    ''' `EndEdit` commits any pending bound edits into the `UserAvailUpdate` before it is read. The
    ''' steps run in order: device check, adding devices, saving, and only then logging the event. A
    ''' non-empty `msg` after the save stops the form from closing, so the user can correct and
    ''' retry.
    ''' </summary>
    Private Sub BarSave_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick

        Me.UserAvailUpdateBindingSource.EndEdit()
        Dim usa = Me.GetUsa
        Dim msg = ""

        If Not _DeviceHandler.IsItemchecked Then
            MsgBox("Please choose a device", , "SelbeNor")
            Exit Sub
        End If

        ' The object returned by `SetUAUDevices` is what gets saved, not necessarily the one read
        ' from the binding source.
        usa = _DeviceHandler.SetUAUDevices(usa)

        NMLogic.DataBaseSaver.ClientSaver.Inst.SaveAsLoginPending(_nmUser, usa, msg)

        If Not String.IsNullOrEmpty(msg) Then
            MsgBox(msg, , "SelbeNor")
            Exit Sub
        End If

        ' The event is logged after a successful save, then the form closes with OK so the caller can
        ' tell a save from Exit.
        CalviLio.AppEventManager.Inst.CreateNonBreakEvent(_nmUser, NMApp.Reports.AppEvents.NotificationsFromLogin, usa)
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Public Sub New()

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Created in `setUser` (groups) and `Loadpanels` (zones); both receive this form as their
    ''' interface to the grids and buttons.
    ''' </summary>
    Private _ngh As NGHandler
    Private _zh As ZoneHandler
    ''' <summary>
    ''' Builds a fresh `UserAvailUpdate` whose parent is the user and which reuses the primary key
    ''' of the user's existing child record when one exists. The binding source is only set when a
    ''' user is supplied. The title bar and label show the user name followed by the user groups.
    ''' </summary>
    Public Sub setUser(user As NMUser, ngb As NGHandler.NgNuilder)
        _nmUser = user

        _ngh = New NGHandler(Me, user)
        _ngh.SetngBuilder(ngb)
        Dim UnMod = New DAL.OBJ.UserAvailUpdate

        UnMod.NMUser_Parent = user
        If _nmUser IsNot Nothing Then
            If _nmUser.UserAvailUpdate_Child IsNot Nothing Then
                UnMod.PrimaryKey = _nmUser.UserAvailUpdate_Child.PrimaryKey
            End If

            Me.UserAvailUpdateBindingSource.DataSource = UnMod
        End If

        lbUserGroups.Text = _nmUser.NMUserName & " - " & _nmUser.UserGroups
        Text = _nmUser.NMUserName & " - " & _nmUser.UserGroups

    End Sub

    ''' <summary>
    ''' Must run after `setUser`, since `_ngh.Init` needs the group handler. The device handler is
    ''' given the bottom edge of `SidePanel1`. Setting `_afterLoad` last lets resize handling start
    ''' only once every handler exists.
    ''' </summary>
    Public Sub Loadpanels()
        Me._zh = New ZoneHandler(Me)
        Me._DeviceHandler = New Devicehandler(Me, Me.SidePanel1.Bottom)
        Me._zh.Load()
        Me._ngh.Init()
        Me._DeviceHandler.LoadPanels()
        Me._DeviceHandler.LoadListViews()
        Me.SetVisibleStage()
        Me._afterLoad = True
    End Sub

    ''' <summary>
    ''' Removing the control box leaves the toolbar's Exit and Save as the visible ways to leave the
    ''' wizard.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load

        Positiongrids(gcZonesSource, gcZonesTarget)
        Positiongrids(gcGroupSource, gcGroupTarget)

        Me.ControlBox = False

    End Sub

    ''' <summary>
    ''' Returns whatever `setUser` placed in the binding source, typed as `UserAvailUpdate`.
    ''' </summary>
    Private ReadOnly Property GetUsa As DAL.OBJ.UserAvailUpdate
        Get
            Return Me.UserAvailUpdateBindingSource.DataSource
        End Get
    End Property
    ''' <summary>
    ''' These interface properties hand the form's grids, binding sources and buttons to `NGHandler`
    ''' and `ZoneHandler`, so the handlers can drive them without depending on this form type.
    ''' </summary>
    Public ReadOnly Property igvNotifyGroupSource As DevExpress.XtraGrid.Views.Grid.GridView Implements frmLoginWizard.NGHandler.IFrmLoginWizard.igvNotifyGroupSource
        Get
            Return Me.gvNotifyGroupSource
        End Get
    End Property

    Public ReadOnly Property igvNotifyGroupTarget As DevExpress.XtraGrid.Views.Grid.GridView Implements frmLoginWizard.NGHandler.IFrmLoginWizard.igvNotifyGroupTarget
        Get
            Return Me.gvNotifyGroupTarget
        End Get
    End Property

    Public ReadOnly Property iNotifyGroupSourceBindingSource As System.Windows.Forms.BindingSource Implements frmLoginWizard.NGHandler.IFrmLoginWizard.iNotifyGroupSourceBindingSource
        Get
            Return Me.NotifyGroupSourceBindingSource
        End Get
    End Property

    Public ReadOnly Property iNotifyGroupTargetBindingSource As System.Windows.Forms.BindingSource Implements frmLoginWizard.NGHandler.IFrmLoginWizard.iNotifyGroupTargetBindingSource
        Get
            Return Me.NotifyGroupTargetBindingSource
        End Get
    End Property

    Public ReadOnly Property ibarAddAllNots As DevExpress.XtraBars.BarButtonItem Implements frmLoginWizard.IWizardbase.ibarAddAllNots

        Get
            Return Me.barAddAllNots
        End Get
    End Property

    Public ReadOnly Property iBarAdd As DevExpress.XtraBars.BarButtonItem Implements frmLoginWizard.IWizardbase.iBarAdd
        Get
            Return Me.BarAdd
        End Get
    End Property

    Public ReadOnly Property ibarRemove As DevExpress.XtraBars.BarButtonItem Implements frmLoginWizard.IWizardbase.ibarRemove

        Get
            Return Me.barRemove
        End Get
    End Property

    Public ReadOnly Property ibarnext As DevExpress.XtraBars.BarBaseButtonItem Implements frmLoginWizard.IWizardbase.ibarnext
        Get
            Return Me.barnext
        End Get
    End Property

    ''' <summary>
    ''' The zone members are Private and reachable only through `ZoneHandler.IWizard`.
    ''' </summary>
    Private ReadOnly Property igvZoneSource1 As GridView Implements ZoneHandler.IWizard.igvZoneSource
        Get
            Return Me.gvZoneSource
        End Get
    End Property

    Private ReadOnly Property igvZoneTarget1 As GridView Implements ZoneHandler.IWizard.igvZoneTarget
        Get
            Return Me.gvZoneTarget
        End Get
    End Property

    Private ReadOnly Property iZoneSourceBS1 As BindingSource Implements ZoneHandler.IWizard.iZoneSourceBS
        Get
            Return Me.ZoneSourceBS
        End Get
    End Property

    Private ReadOnly Property iZoneTargetBS1 As BindingSource Implements ZoneHandler.IWizard.iZoneTargetBS
        Get
            Return Me.ZoneTargetBS
        End Get
    End Property
    ''' <summary>
    ''' For each stage, switches which grid pair or device panels are visible, which toolbar buttons
    ''' show, and the Add glyph and captions. Group captions use the singular object name, while
    ''' zone captions use the plural. A stage with no case (Notifications) leaves the screen
    ''' unchanged.
    ''' </summary>
    Public Sub SetVisibleStage()
        Select Case Me._currentStage
            Case Stage.NotificationGroups
                Me._DeviceHandler.HidePanels()
                Me.gcGroupSource.Visible = True
                Me.gcGroupTarget.Visible = True
                Me.gcZonesSource.Visible = False
                Me.gcZonesTarget.Visible = False


                Me.BarAdd.LargeGlyph = My.Resources.Chart_1

                Me.BarAdd.Caption = "Add " & ObjectNames.GetName(Of NotifyGroup)()
                Me.barRemove.Caption = "Remove " & ObjectNames.GetName(Of NotifyGroup)()


                Me.BarAdd.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Me.barRemove.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Me.barnext.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Me.BarSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

                Me.barAddAllNots.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

                ' Lets the group handler set button enabled states for its current selection after
                ' the buttons are made visible.
                Me._ngh.setenabled()

            Case Stage.Zones


                Me._DeviceHandler.HidePanels()

                Me.gcGroupSource.Visible = False
                Me.gcGroupTarget.Visible = False
                Me.gcZonesSource.Visible = True
                Me.gcZonesTarget.Visible = True

                Me.BarAdd.LargeGlyph = My.Resources.House_1

                Me.BarAdd.Caption = "Add " & ObjectNames.GetNamePlural(Of Zone)()
                Me.barRemove.Caption = "Remove " & ObjectNames.GetNamePlural(Of Zone)()

                Me.BarAdd.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Me.barRemove.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Me.barnext.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Me.BarSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                barAddAllNots.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Me._zh.setenabled()
            ' The Devices stage hides all four grids and shows the device panels; Save is the only
            ' stage button left, so the user can no longer go back to groups or zones.
            Case Stage.Devices

                Me._DeviceHandler.UnHidePanels()

                Me.gcGroupSource.Visible = False
                Me.gcGroupTarget.Visible = False
                Me.gcZonesSource.Visible = False
                Me.gcZonesTarget.Visible = False
                Me.BarAdd.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                Me.barRemove.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                Me.barnext.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                Me.BarSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

                Me.barAddAllNots.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End Select


    End Sub


    ''' <summary>
    ''' The label and title are refreshed only when the user group dialog returns True.
    ''' </summary>
    Private Sub barchangeUserGrpoup_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barchangeUserGrpoup.ItemClick
        If Devices2017_111_10.UserGroupHandler.showUserGroupChange(_nmUser) Then
            lbUserGroups.Text = _nmUser.NMUserName & " - " & _nmUser.UserGroups
            Text = _nmUser.NMUserName & " - " & _nmUser.UserGroups
        End If
    End Sub

    ''' <summary>
    ''' Splits the area below `SidePanel1` into two side-by-side grids with a one-pixel gap.
    ''' Example: a client area of 801×600 with the panel bottom at 100 gives the source (0,100) with
    ''' size 400×499, because `CInt(400.5)` rounds to even and gives 400. The target then sits at
    ''' (401,100) with size 400×499, taking whatever width the source leaves.
    ''' </summary>
    Private Sub Positiongrids(gcsource As DevExpress.XtraGrid.GridControl, gctarget As DevExpress.XtraGrid.GridControl)
        gcsource.Location = New Point(0, Me.SidePanel1.Bottom)
        gcsource.Size = New Size(CInt(Me.ClientRectangle.Width / 2), Me.ClientRectangle.Height - Me.SidePanel1.Bottom - 1)

        gctarget.Location = New Point(gcsource.Right + 1, Me.SidePanel1.Bottom)
        gctarget.Size = New Size(Me.ClientRectangle.Width - gcsource.Right - 1, Me.ClientRectangle.Height - Me.SidePanel1.Bottom - 1)
    End Sub

    ''' <summary>
    ''' Ignored until `Loadpanels` has run. The device panels are resized and then re-hidden outside
    ''' the Devices stage, so that a resize leaves them hidden there.
    ''' </summary>
    Private Sub frmLoginWizard_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        If Not Me._afterLoad Then
            Return
        End If

        If Me._DeviceHandler IsNot Nothing Then
            Me._DeviceHandler.resize()
            If Me._currentStage <> Stage.Devices Then Me._DeviceHandler.HidePanels()
        End If

        Positiongrids(gcZonesSource, gcZonesTarget)
        Positiongrids(gcGroupSource, gcGroupTarget)

    End Sub
    ''' <summary>
    ''' Set once, at the end of `Loadpanels`.
    ''' </summary>
    Private _afterLoad As Boolean

    Private Sub pnlNotGroup_Paint(sender As Object, e As PaintEventArgs)

    End Sub

    Private Sub gcGroupSource_Click(sender As Object, e As EventArgs) Handles gcGroupSource.Click

    End Sub
End Class
