' Shows the live list of current messages (calls) in a DevExpress grid, next to a panel of
' available users and a ribbon of actions. LoadMe starts the message getter and timers in a fixed
' order. Timer1 then pulls a message diff on every third tick and redraws the time columns on
' every tick, while timAverage refreshes the live-average display. Closing a call always goes
' through the shared CancelCall. It picks an authority login, a reason dialog, a confirm dialog or
' the cancel-point path, and the cancel-point path uses cmRemovebuilder to save a CMRemove. The
' grid's right-click menu is built by PopUpMenuHandler and sends its clicks back to the same
' shared routines.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DAL.OBJ
Imports AldaZa
Imports NMControls
Imports NMControls.LiveAv
Imports DAL.Interfaces
Imports DAL
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils
Imports DalnoRo.RegApp
Imports NMControls.Customisation

Partial Public Class frmCurrentMessage
    Inherits Form
    Implements ALTEVIA.Utilities.IActionRunner, LiveAv.IFormWithLiveAverage, frmManageUsers.IFormWithUserView,
        Customisation.New.IClientForm, PopUpMenuHandler.IUserPopForm
#Region "IShowFromMDI"
    ''' <summary>
    ''' Shared across all instances and set from outside this class. While it is Nothing, ShowUsers
    ''' and ShowMembersAtMachine do nothing.
    ''' </summary>
    Public Shared Property IShowFromMDI As IShowFromMDI
#End Region
#Region "Public Functions Close Call/Show Users/Show User Login"
    ''' <summary>
    ''' A Nothing message, for example from BarDelete with no focused row, is a no-op. Without a
    ''' CMCancel parent, the event's flags choose one of three dialogs. With one, the acknowledged
    ''' state and the cancel point's CloseCallType decide whether a login is needed before
    ''' cmRemovebuilder saves the removal.
    ''' </summary>
    Friend Shared Sub CancelCall(ByVal cm As CurrentMessage)
        If cm IsNot Nothing Then
            Dim cmc As CMCancel = cm.CMCancel_Parent
            If cmc Is Nothing Then
                ' Authority is checked before CallDefOnClose, so an event needing both gets the
                ' login first. The user chosen there is then passed into the reason dialog.
                If cm.RequiresCloseAuthority Then
                    LogCloseDecision(cm, cmc, "Authority prompt shown (event requires close with authority)")
                    Dim fr As New frmLoginCancel()
                    ' Both OK and a non-Nothing chosen user are required. Cancelling the login, or
                    ' confirming without a user, leaves the call open and only logs the
                    ' abandonment.
                    If fr.ShowDialog() = DialogResult.OK AndAlso fr.UserChosen IsNot Nothing Then
                        LogCloseDecision(cm, cmc, "Authority accepted for " & fr.UserChosen.NMUserName & " - reason dialog shown")
                        Dim d As New frmDefinitions(cm, Nothing, fr.UserChosen)
                        d.ShowDialog()
                    Else
                        LogCloseDecision(cm, cmc, "Close abandoned - authority not given")
                    End If
                ElseIf cm.CallDefOnClose Then
                    LogCloseDecision(cm, cmc, "Reason dialog shown (event requires a reason on close)")
                    Dim fr As New frmDefinitions(cm)
                    fr.ShowDialog()
                Else
                    LogCloseDecision(cm, cmc, "Confirm-only dialog shown (no reason required)")
                    Dim fr As New frmConfirmRemove(cm)
                    fr.ShowDialog()
                End If
            Else 'we have a cmc
                LogCloseDecision(cm, cmc, "Cancel-point path taken")
                ' Only an acknowledged call can be closed through the cancel point directly. An
                ' unacknowledged one first tries to move to the acknowledged state.
                If cm.IsAcknowledged Then
                    Dim cmRemovebuilder As New cmRemovebuilder(cm, cmc, cm.UserAvailable_Parent?.NMUser_Parent)
                    ' Any CloseCallType except Confirm_Button_Only needs the login dialog first.
                    ' The dialog receives the builder through ICmRemovebuilder, whose
                    ' SetUserChosen is how a cancelling user can be attached. On the confirm-only
                    ' path no user is set, so CancellingUser_ID stays unset.
                    If cmc.CloseCallType <> NMApp.Machines.CloseCallTypes.Confirm_Button_Only Then
                        Dim fr As New frmLoginCancel(cmRemovebuilder)
                        If fr.ShowDialog() = DialogResult.OK Then
                            cmRemovebuilder.BuildCmRemove()
                        End If
                    Else
                        cmRemovebuilder.BuildCmRemove()
                    End If
                Else
                    ' When SetAcknowlegedState returns True, nothing is removed and the call stays
                    ' in the list. Only a False result removes it straight away, without any
                    ' login.
                    If cmc.SetAcknowlegedState = False Then 'acknowledged should work, so do not delete
                        Dim cmRemovebuilder As New cmRemovebuilder(cm, cmc, cm.UserAvailable_Parent?.NMUser_Parent)
                        cmRemovebuilder.BuildCmRemove()
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Records, in the application log, the decision made on closing a call so that it
    ''' can be seen why a particular escalation event did, or did not, ask for a reason.
    ''' </summary>
    Private Shared Sub LogCloseDecision(ByVal cm As CurrentMessage, ByVal cmc As CMCancel, ByVal outcome As String)
        ' The whole body sits in an empty Catch, so a logging failure can never interrupt or undo
        ' a close decision.
        Try
            ' The parent event may not be loaded. The detail line then shows <NOT LOADED>, and a
            ' second Warning entry is written below.
            Dim e As NotifyEvent = cm.NotifyEvent_Parent
            Dim detail As New System.Text.StringBuilder
            detail.Append("cm=").Append(cm.PrimaryKey)
            detail.Append(" name=").Append(cm.DebugName)
            If e Is Nothing Then
                detail.Append(" event=<NOT LOADED>")
            Else
                detail.Append(" event=").Append(e.PrimaryKey).Append(":").Append(e.NotName)
            End If
            detail.Append(" CallDefOnClose=").Append(cm.CallDefOnClose)
            detail.Append(" CMCancel_ID=").Append(cm.CMCancel_ID)
            ' This records whether the CMCancel object itself was resolved. CMCancel_ID above is
            ' only the stored key, so the two can disagree.
            detail.Append(" cmcResolved=").Append(cmc IsNot Nothing)
            detail.Append(" acknowledged=").Append(cm.IsAcknowledged)
            detail.Append(" memberid=").Append(cm.Memberid)
            NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Informative, "CloseCall", outcome, New String() {"Call", "Closed"}, detail.ToString(), False)
            If e Is Nothing Then
                NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Warning, "CloseCall", "Call closed with no NotifyEvent loaded - any 'reason on close' setting on that event could not be seen and was not enforced", New String() {"Call", "Closed"}, detail.ToString(), False)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Carries one call and its cancel point through the close flow. CancellingUser_ID is only
    ''' stamped on the saved CMRemove when SetUserChosen has been called before BuildCmRemove.
    ''' </summary>
    Private Class cmRemovebuilder
        Implements frmLoginCancel.ICmRemovebuilder
        Private UserChosen As NMUser
        Public Sub New(ByVal cm As CurrentMessage, ByVal cmc As CMCancel, ByVal CMCurrentUser As NMUser)
            Me.cm = cm
            Me.cmc = cmc
            Me.CMCurrentUser = CMCurrentUser
        End Sub
        Public Property cm As CurrentMessage Implements frmLoginCancel.ICmRemovebuilder.cm

        Public Property cmc As CMCancel Implements frmLoginCancel.ICmRemovebuilder.cmc

        Public Property CMCurrentUser As NMUser Implements frmLoginCancel.ICmRemovebuilder.CMCurrentUser

        ''' <summary>
        ''' Reads straight from cmc, so cmc must not be Nothing. CancelCall only builds this class
        ''' when a CMCancel parent exists.
        ''' </summary>
        Public ReadOnly Property CloseCallType As NMApp.Machines.CloseCallTypes
            Get
                Return cmc.CloseCallType
            End Get
        End Property

        Public Sub BuildCmRemove() Implements frmLoginCancel.ICmRemovebuilder.BuildCmRemove
            ' There are three outcomes. If the cancel point has its own definitions, a reason is
            ' asked and saved. Otherwise, if the event needs a reason, the request goes to
            ' frmDefinitions together with the cancel point and user. Otherwise a bare CMRemove is
            ' saved.
            If cmc.HasDefinitions Then
                LogCloseDecision(cm, cmc, "Cancel-point reason dialog shown")
                Dim f As New frmDefinitionsOnCancel(cmc)
                ' If the reason dialog is cancelled, nothing is saved and the call is left as it
                ' was.
                If f.ShowDialog = DialogResult.OK Then
                    Dim cmr As New CMRemove
                    ' Both saves in this method mark the source as From_Cancel_Point, which sets
                    ' them apart from removals that start elsewhere.
                    cmr.CancelSource = NMApp.Misc.CancelSources.From_Cancel_Point
                    cmr.CMCancel_Parent = cmc
                    cmr.CurrentMessage_Parent = cm
                    cmr.Definition_Parent = f.DefChosen
                    cmr.DefinitionResult = f.DefinitionResult
                    ' With no login, for example on a Confirm_Button_Only cancel point, the
                    ' cancelling user ID is left unset.
                    If UserChosen IsNot Nothing Then
                        cmr.CancellingUser_ID = UserChosen.PrimaryKey
                    End If

                    CMRemove.DB.SaveObject(cmr)
                End If
            Else
                If cm.CallDefOnClose Then
                    LogCloseDecision(cm, cmc, "Event reason dialog shown (cancel point has no definitions of its own)")
                    Dim ff As New frmDefinitions(cm, cmc, UserChosen)
                    ff.ShowDialog()
                Else
                    ' This is the only branch that saves a removal without showing any dialog.
                    LogCloseDecision(cm, cmc, "Closed with no reason asked (no cancel-point definitions, event does not require one)")
                    Dim cmr As New CMRemove
                    cmr.CancelSource = NMApp.Misc.CancelSources.From_Cancel_Point
                    cmr.CMCancel_Parent = cmc
                    cmr.CurrentMessage_Parent = cm
                    If UserChosen IsNot Nothing Then
                        cmr.CancellingUser_ID = UserChosen.PrimaryKey
                    End If
                    CMRemove.DB.SaveObject(cmr)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Called through the interface, normally before BuildCmRemove. A later call has no effect
        ''' on a CMRemove that has already been saved.
        ''' </summary>
        Public Sub SetUserChosen(user As NMUser) Implements frmLoginCancel.ICmRemovebuilder.SetUserChosen
            UserChosen = user
        End Sub
    End Class

    ''' <summary>
    ''' The parent argument is not used. The child opens through the shared IShowFromMDI host,
    ''' marked to be shown.
    ''' </summary>
    Friend Shared Sub ShowUsers(ByVal parent As Form)
        If IShowFromMDI IsNot Nothing Then
            IShowFromMDI.Openchild(Of frmManageUsers)(Nothing, True)
        End If
    End Sub

    Friend Shared Sub ShowMembersAtMachine(ByVal parent As Form)
        If IShowFromMDI IsNot Nothing Then
            IShowFromMDI.Openchild(Of frmMembersAtMachines)(Nothing, True)
        End If
    End Sub

    ''' <summary>
    ''' Asks the registration check for an icon and message, passing onload so the first call at
    ''' load time can be told apart. A red state gets a solid light-red background (255,110,110).
    ''' Any other state gets ARGB 0,0,0,0, which is fully transparent. The item is made visible even
    ''' when the check returns Nothing.
    ''' </summary>
    Friend Shared Sub SetRegIcons(ByVal onload As Boolean, _si As SiteInfo, ByVal barreg As DevExpress.XtraBars.BarButtonItem)
        Dim co As Color = barreg.ItemAppearance.Normal.ForeColor
        Dim cr As IIconMessage = Registration.GetReg.ClientCheckRegistration(onload)
        If cr IsNot Nothing Then
            barreg.LargeGlyph = cr.Icon
            barreg.Caption = _si.SiteName & " " & cr.Message
            If cr.isred Then barreg.ItemAppearance.Normal.BackColor = Color.FromArgb(255, 110, 110) Else barreg.ItemAppearance.Normal.BackColor = Color.FromArgb(0, 0, 0, 0)
        End If
        barreg.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
    End Sub

    ''' <summary>
    ''' Ties the UI to the service state. While the service is stopped, user management is disabled
    ''' and the zone status item is hidden. barManageUsers may be passed as Nothing.
    ''' </summary>
    Friend Shared Sub SetconStatus(ByVal barManageUsers As DevExpress.XtraBars.BarButtonItem, BarStatusZones As DevExpress.XtraBars.BarStaticItem)
        If CurrentMessage.DB.eh.IsServiceStopped = False Then
            If barManageUsers IsNot Nothing Then barManageUsers.Enabled = True
            BarStatusZones.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        Else
            If barManageUsers IsNot Nothing Then barManageUsers.Enabled = False
            BarStatusZones.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
    End Sub

#End Region

#Region "PopUpMenuHandler"
    Partial Public Class PopUpMenuHandler
        ''' <summary>
        ''' Pairs a menu type with the message the click applies to. The message is Nothing for
        ''' items that do not depend on a row. The instance is stored in the menu item's Tag so
        ''' OnmitemClick can get it back.
        ''' </summary>
        Public Class CMtype
            Public Sub New(ByVal cm As CurrentMessage, ByVal mType As menuType)
                Me.cm = cm
                Me.mType = mType
            End Sub
            Public cm As CurrentMessage
            Public mType As menuType

            ''' <summary>
            ''' The caption comes from the enum name with underscores turned into spaces, so
            ''' Members_at_machines shows as "Members at machines". e.Menu must already hold a menu,
            ''' which PopupMenuShowing sets up before it calls this.
            ''' </summary>
            Public Function GetMenuItemAdd(ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) As DXMenuItem
                Dim ff As New DXMenuItem()
                ff.Caption = mType.ToString.Replace("_", " ")
                ff.Tag = Me
                Select Case mType
                    Case menuType.Manage_Users
                        ff.Image = My.Resources.Resources.Users_Cog
                    Case menuType.Customise
                        ff.Image = My.Resources.Resources.Settings
                    Case menuType.Close_Call
                        ff.Image = My.Resources.Resources._32_Delete_Red
                    Case menuType.Transfer_Call
                        ff.Image = My.Resources.Resources.User_Blue_Edit
                    Case menuType.Dispatch_Call
                        ff.Image = My.Resources.Resources.Sound_Fade_Out
                    Case menuType.Members_at_machines
                        ff.Image = My.Resources.Resources._32_Users
                End Select
                CType(e.Menu, DevExpress.Utils.Menu.DXSubMenuItem).Items.Add(ff)
                Return ff


            End Function
        End Class
        ''' <summary>
        ''' The client settings are read once here. A later change to AllowTransfers is not seen
        ''' until a new handler is built.
        ''' </summary>
        Public Sub New(ByVal parent As IUserPopForm, ByVal frmCurrentMessage As frmCurrentMessage)
            frm = parent
            _frmCurrentMessage = frmCurrentMessage
            gvcurrentMessage = parent.gvcurrentMessage
            _cmsettings = ClientSetting.DB.GetSetting
        End Sub
        Private _frmCurrentMessage As frmCurrentMessage
        ''' <summary>
        ''' Declared WithEvents so that the Handles clause below attaches to the grid taken from the
        ''' parent form.
        ''' </summary>
        Private WithEvents gvcurrentMessage As DevExpress.XtraGrid.Views.Grid.GridView
        Dim frm As IUserPopForm
        Private _cmsettings As ClientSetting
        ''' <summary>
        ''' Must run before any menu is shown, because NeedsManualDispatch uses the dispatch holder.
        ''' LoadMe calls this.
        ''' </summary>
        Public Sub Init()
            _CallDispatchHolder.Init()
        End Sub
        ''' <summary>
        ''' A menu is only built when the click is outside a column header, and it replaces the
        ''' grid's default menu. Manage Users and Customise are always added. Members at machines is
        ''' added only while its ribbon button is visible. The remaining items depend on the row
        ''' under the cursor.
        ''' </summary>
        Private Sub gvcurrentMessage_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles gvcurrentMessage.PopupMenuShowing
            Dim view As GridView = CType(sender, GridView)
            Dim ghi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = e.HitInfo
            Dim cm As CurrentMessage = Nothing
            If ghi.InColumn = False Then
                e.Menu = New DevExpress.XtraGrid.Menu.GridViewMenu(view)
                Dim cr As New CMtype(cm, menuType.Manage_Users)
                AddHandler cr.GetMenuItemAdd(e).Click, AddressOf OnmitemClick
                Dim cc As New CMtype(cm, menuType.Customise)
                AddHandler cc.GetMenuItemAdd(e).Click, AddressOf OnmitemClick
                If _frmCurrentMessage IsNot Nothing AndAlso _frmCurrentMessage.BarMembersatMachines.Visibility = BarItemVisibility.Always Then
                    Dim cf As New CMtype(cm, menuType.Members_at_machines)
                    AddHandler cf.GetMenuItemAdd(e).Click, AddressOf OnmitemClick
                End If
                If ghi.InRow Then
                    ' Items added before this point keep cm as Nothing, because CMtype copies the
                    ' reference when it is created.
                    cm = CType(view.GetRow(ghi.RowHandle), CurrentMessage)
                    If cm IsNot Nothing Then
                        ' Close Call appears only when the message allows both manual cancel and
                        ' user close, matching the rule UpdatedelButton uses for BarDelete.
                        If cm.ShoudAllowManualCancel AndAlso cm.AllowsUserClose Then
                            Dim cn As New CMtype(cm, menuType.Close_Call)
                            AddHandler cn.GetMenuItemAdd(e).Click, AddressOf OnmitemClick
                        End If

                        If _cmsettings.AllowTransfers = NMApp.Client.TransferChoices.Yes Then
                            ' A transfer needs the call to be assigned to a user, not yet
                            ' acknowledged, and at least two users in the view. With exactly one
                            ' user, there is nobody else to move the call to.
                            If cm.HasUaparent AndAlso cm.IsAcknowledged = False AndAlso frm.Userview1.UserCount > 1 Then
                                Dim ct As New CMtype(cm, menuType.Transfer_Call)
                                AddHandler ct.GetMenuItemAdd(e).Click, AddressOf OnmitemClick
                            End If
                        End If
                        ' Dispatch is the reverse case: the call is not assigned to anyone and at
                        ' least one user is present to receive it.
                        If _CallDispatchHolder.NeedsManualDispatch(cm) AndAlso cm.HasUaparent = False AndAlso frm.Userview1.UserCount > 0 Then
                            Dim cd As New CMtype(cm, menuType.Dispatch_Call)
                            AddHandler cd.GetMenuItemAdd(e).Click, AddressOf OnmitemClick
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' The CMtype stored in Tag by GetMenuItemAdd carries both the action and the row message
        ''' captured when the menu opened.
        ''' </summary>
        Private Sub OnmitemClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim cmtype As CMtype = CType(CType(sender, DXMenuItem).Tag, CMtype)

            Select Case cmtype.mType
                Case menuType.Close_Call
                    CancelCall(cmtype.cm)
                Case menuType.Manage_Users
                    ShowUsers(frm)
                Case menuType.Customise
                    frm.Customise()
                Case menuType.Transfer_Call
                    TransferCall(cmtype.cm)
                Case menuType.Dispatch_Call
                    TransferDispatchCall(cmtype.cm, NMApp.Messaging.CurrentMessageUpdateType.Dispatch)
                Case menuType.Members_at_machines
                    ShowMembersAtMachine(frm)
            End Select


        End Sub

        Public Enum menuType
            Manage_Users
            Customise
            Close_Call
            Transfer_Call
            Dispatch_Call
            Members_at_machines
        End Enum
        Private _CallDispatchHolder As New CalviLio.CurrentMessageView.CallDispatchHolder()


        ''' <summary>
        ''' The dialog is only shown when at least one user can take the transfer. When the form is
        ''' an MDI child, the dialog is sized to the MDI parent and centred on it.
        ''' </summary>
        Friend Sub TransferCall(cm As CurrentMessage)
            Dim Ualist As List(Of UserAvailable) = CalviLio.UserView.UserAvailableListGetter2.Inst.GetUsersForTransferDispatchcall(cm, NMApp.Messaging.CurrentMessageUpdateType.Transfer)
            If Ualist.Count > 0 Then
                Dim fr As New frmTransferDispatchCall(cm, Ualist, NMApp.Messaging.CurrentMessageUpdateType.Transfer)
                If frm.Form.MdiParent IsNot Nothing Then
                    fr.Size = frm.Form.MdiParent.Size
                    fr.StartPosition = FormStartPosition.CenterParent
                End If
                fr.ShowDialog(frm)
            Else
                Dim ff As New frmOKCancel("No Available Online Users")
                ff.ShowDialog()
            End If
        End Sub
        ''' <summary>
        ''' A delayed escalation lets the operator choose a user from the list. Otherwise a confirm
        ''' is shown and CreateCMUSave is called with no user and the Dispatch type, whatever
        ''' updatetype was passed in.
        ''' </summary>
        Friend Sub TransferDispatchCall(cm As CurrentMessage, updatetype As NMApp.Messaging.CurrentMessageUpdateType)
            If cm.EscalationDelayed = NMApp.service.EscalationDelay.Delayed Then
                Dim Ualist As List(Of UserAvailable) = CalviLio.UserView.UserAvailableListGetter2.Inst.GetUsersForTransferDispatchcall(cm, updatetype)
                If Ualist.Count > 0 Then
                    Dim fr As New frmTransferDispatchCall(cm, Ualist, updatetype)
                    If frm.Form.MdiParent IsNot Nothing Then
                        fr.Size = frm.Form.MdiParent.Size
                        fr.StartPosition = FormStartPosition.CenterParent

                    End If
                    fr.ShowDialog(frm)
                Else
                    Dim ff As New frmOKCancel("No Available Online Users")
                    ff.ShowDialog()
                End If
            Else
                Dim ff As New frmOKCancel(NMApp.Messaging.CurrentMessageUpdateType.Dispatch, "Do you wish to dispatch this call", True)
                If ff.ShowDialog = DialogResult.OK Then
                    frmTransferDispatchCall.CreateCMUSave(cm, Nothing, NMApp.Messaging.CurrentMessageUpdateType.Dispatch)
                End If
            End If
        End Sub
    End Class
#End Region

#Region "Custom Data Setup"
    ''' <summary>
    ''' Defaults to UserView for the customisation framework.
    ''' </summary>
    Public Property infotype As Customisation.New.CustInfoType = Customisation.New.CustInfoType.UserView Implements Customisation.New.IClientForm.infotype

    ''' <summary>
    ''' Replaced by SetCustomisationItems whenever it is given a JoinedCustInfo. Other members
    ''' therefore read it each time instead of keeping a copy.
    ''' </summary>
    Private _cust As New Customisation.New.JoinedCustInfo()
    Private _FloatIngCust As frmFloatIngCustJoined
    Private _CustomName As String

    Private Sub barCustomise_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barCustomise.ItemClick
        Customise()
    End Sub

    ''' <summary>
    ''' Needs a Supervisor login. On OK, customisation mode is switched on and a floating editor
    ''' opens, owned by this form. The login form is disposed either way.
    ''' </summary>
    Public Sub Customise() Implements PopUpMenuHandler.IUserPopForm.Customise
        Dim fr As New frmLogin(NMApp.AccessLevels.Supervisor)
        fr.ShowDialog()
        If fr.DialogResult = DialogResult.OK Then
            _cust.EnableCustomisation(Me, True)
            _FloatIngCust = New frmFloatIngCustJoined(_cust, Me)
            _FloatIngCust.Show(Me)
        End If
        fr.Dispose()
    End Sub

    ''' <summary>
    ''' Splitter moves are only passed on while the floating customisation window exists.
    ''' </summary>
    Private Sub Splitter1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles Splitter1.SplitterMoved
        If _FloatIngCust IsNot Nothing Then
            _FloatIngCust.SetUserHTPercentage()
        End If
    End Sub

    ''' <summary>
    ''' LoadMe calls this with disablecust True to apply the saved layout with editing switched off.
    ''' When users are shown in the side panel, the Show Users button gives way to Send Message, and
    ''' the other way round.
    ''' </summary>
    Private Sub SetCustomisationItems(cinfo As Customisation.New.ICustInfo, disablecust As Boolean) Implements Customisation.New.IClientForm.SetCustomisationItems
        If disablecust Then _FloatIngCust = Nothing
        Dim isjoin As Customisation.New.JoinedCustInfo = TryCast(cinfo, Customisation.New.JoinedCustInfo)
        If isjoin IsNot Nothing Then
            _cust = isjoin
            _cust.SetAllCustomItems(Me, disablecust)
            If _cust.ViewUsers = True Then
                barShowUsers.Visibility = BarItemVisibility.Never
                BarSendMessage.Visibility = BarItemVisibility.Always
            Else
                barShowUsers.Visibility = BarItemVisibility.Always
                BarSendMessage.Visibility = BarItemVisibility.Never
            End If
            _cust.SetzoneStatusBar(Me)
        End If
        If disablecust Then
            _cust.EnableCustomisation(Me, False)
            _FloatIngCust = Nothing
        End If
    End Sub
    Public Property CustomName As String Implements Customisation.New.IClientForm.CustomName
        Get
            ' The VB comparison with "" also matches Nothing, so an unset custom name falls back
            ' to the form's Name.
            If _CustomName = "" Then Return Me.Name Else Return _CustomName
        End Get
        Set(ByVal value As String)
            _CustomName = value
        End Set
    End Property
    ''' <summary>
    ''' Each read returns a new delegate that forwards to RunSub.
    ''' </summary>
    Public ReadOnly Property Myaction As System.Action(Of Object) Implements Customisation.New.IClientForm.Myaction, ALTEVIA.Utilities.IActionRunner.Myaction
        Get
            Return Sub(obj) RunSub(obj)
        End Get
    End Property

    Public Sub RunSub(obj As Object) Implements Customisation.New.IClientForm.RunSub, ALTEVIA.Utilities.IActionRunner.RunSub

    End Sub


    ''' <summary>
    ''' Repaints only the two time columns, so elapsed times keep moving without rebinding the data.
    ''' </summary>
    Private Sub refreshTimes()
        For i = 0 To gvcurrentMessage.RowCount - 1
            gvcurrentMessage.RefreshRowCell(i, colCustomerTime)
            gvcurrentMessage.RefreshRowCell(i, colDispatchTime)
        Next
    End Sub
    ''' <summary>
    ''' _lastMessage is always updated to the latest list. The grid is only rebound and refreshed
    ''' when the getter reports a difference, which avoids flicker and losing focus when nothing
    ''' changed. Users, service status and registration are then refreshed on every call.
    ''' </summary>
    Private Sub SetMessagesDataSourceandOther()
        Dim diff As NMLogic.Client.CurrentMessageGetter3.MessagesDiff = NMLogic.Client.CurrentMessageGetter3.Inst.GetMessages(_cust.SharedDataUIInfo, _lastMessage)
        _lastMessage = diff.CurrentList
        If diff.AreDifferent Then
            CurrentMessageBindingSource.DataSource = diff.CurrentList
            gvcurrentMessage.RefreshData()
        End If
        If _cust.ViewUsers Then
            UserView1.UpdateView(_cust.UserCustInfo)
        End If
        SetconStatus(barManageUsers, BarStatusZones)
        SetRegIcons(False, _cust.Site, barreg)
    End Sub
    Private Sub SetTimerInterval()
        ' With the three-tick counter in Timer1_Tick, data is fetched about every 2700 ms and
        ' times are repainted every 900 ms.
        Timer1.Interval = 900
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Counts from 0 to 2 between data fetches.
    ''' </summary>
    Private _datasourcecounter As Integer


    ''' <summary>
    ''' Nothing happens while customisation is on. Otherwise, starting from 0, ticks one and two
    ''' raise the counter to 2. Tick three finds 2, resets it and fetches, so the fetch lands on
    ''' every third tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If _cust.CustomisationEnabled = False Then
            If _datasourcecounter = 2 Then
                _datasourcecounter = 0
                SetMessagesDataSourceandOther()
            Else
                _datasourcecounter += 1
            End If
            refreshTimes()
        End If
    End Sub
    ''' <summary>
    ''' Starts empty, so the first diff compares against no messages.
    ''' </summary>
    Private _lastMessage As New List(Of CurrentMessage)
#End Region
#Region "Init/Close and GotoLogin"
    Private _PopUpMenuHandler As PopUpMenuHandler
    Private _drawer As CalviLio.CurrentMessageView.CellDrawer
    ''' <summary>
    ''' The cell drawer, popup handler, customisation data and header drawer are built here, before
    ''' Load. LoadMe depends on _cust and _PopUpMenuHandler already existing.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _drawer = New CalviLio.CurrentMessageView.CellDrawer()
        _drawer.TickImage = My.Resources.GreenTick
        _PopUpMenuHandler = New PopUpMenuHandler(Me, Me)
        Dim s As String = ""
        _cust.Deserialise(Me, s)
        UserView1.Cust = _cust.UserCustInfo
        ' Column headers are painted in an opaque blue given as ARGB 255,72,125,177.
        _chd = New AldaZa.GridColumnheaderDrawer(Me.gvcurrentMessage, Color.FromArgb(255, 72, 125, 177))
        UserView1.SetLogicItems(NMLogic.Client.BackwardsCompat.Inst, CalviLio.UserView.DeviceHelper.Inst, NMApp.Debugging.ClientDebugger.This)

    End Sub
    ''' <summary>
    ''' Exposed through AllowAction. LoadMe sets it to True, and exit or closing clears it.
    ''' </summary>
    Private _allowDelegateRun As Boolean
    ''' <summary>
    ''' Runs for every close path, and also stops the user view so it takes no more updates.
    ''' </summary>
    Private Sub frmCurrentmessages_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _allowDelegateRun = False
        UserView1.Disabled = True


    End Sub
    ''' <summary>
    ''' NgNuBuilder.Init runs before LoadMe on each load.
    ''' </summary>
    Private Sub frmCurrentmessages_Load(sender As Object, e As EventArgs) Handles Me.Load
        DalnoRo.frmManageUsers.NgNuBuilder.Init()
        LoadMe()
    End Sub
    Private Sub barexit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barexit.ItemClick
        _allowDelegateRun = False
        Me.Close()
    End Sub

    Private Sub barcurrentUser_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barManageUsers.ItemClick
        ShowUsers(Me)
    End Sub
#End Region


    ''' <summary>
    ''' With no focused row, GetRow returns Nothing and CancelCall then does nothing.
    ''' </summary>
    Private Sub BarDelete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarDelete.ItemClick
        Dim cm As CurrentMessage = CType(gvcurrentMessage.GetRow(gvcurrentMessage.FocusedRowHandle), CurrentMessage)

        CancelCall(cm)
    End Sub


    ''' <summary>
    ''' The chooser is only opened when at least one user is logged in. Otherwise a message box is
    ''' shown.
    ''' </summary>
    Private Sub BarSendMessage_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarSendMessage.ItemClick
        If DAL.OBJ.UserAvailUpdate.DB.UsersAreLoggedIn Then
            Dim fr As New frmChooseUserSend(UserView1.UserAvailable)
            fr.ShowDialog(Me)
            fr.Dispose()
        Else
            MsgBox("No users are logged in to SelbeNor", MsgBoxStyle.OkOnly, "SelbeNor")
        End If
    End Sub

    Private Sub UserView1_FocusRowChanged(sender As UserAvailableView, e As UserAvailableView.UserAEventArgs) Handles UserView1.FocusRowChanged
        If e.UA IsNot Nothing Then
            BarSendMessage.Caption = "Send Message to " & e.UA.AttandantName
        End If

    End Sub

    ''' <summary>
    ''' All tooltips from this controller are suppressed.
    ''' </summary>
    Private Sub ToolTipController1_BeforeShow(sender As Object, e As ToolTipControllerShowEventArgs) Handles ToolTipController1.BeforeShow
        e.Show = False
    End Sub

    Private Sub barShowUsers_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barShowUsers.ItemClick
        CalviLio.Screencontroller.Inst.ShowInNewScreen(Of frmCurrentUsers)(Nothing)
    End Sub

    Private Sub BarMembersatMachines_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarMembersatMachines.ItemClick
        ShowMembersAtMachine(Me)
    End Sub

    Private Sub gvcurrentMessage_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles gvcurrentMessage.RowCellStyle
        _drawer.RowCellStyle(gvcurrentMessage, e)
    End Sub

    Private Sub gvcurrentMessage_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles gvcurrentMessage.CustomDrawCell
        _drawer.Draw(e, DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView))
    End Sub

    ''' <summary>
    ''' The delete button follows the focused row and the grid's focus, so it is only active while
    ''' the grid has focus on a closable message.
    ''' </summary>
    Private Sub gvcurrentMessage_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles gvcurrentMessage.FocusedRowChanged
        UpdatedelButton(True)
    End Sub

    Private Sub gvcurrentMessage_LostFocus(sender As Object, e As EventArgs) Handles gvcurrentMessage.LostFocus
        UpdatedelButton(False)
    End Sub

    Private Sub gvcurrentMessage_GotFocus(sender As Object, e As EventArgs) Handles gvcurrentMessage.GotFocus
        UpdatedelButton(True)
    End Sub

    Private Sub gvcurrentMessage_ColumnPositionChanged(sender As Object, e As EventArgs) Handles gvcurrentMessage.ColumnPositionChanged
    End Sub
    ''' <summary>
    ''' The button is enabled only when ballow is True and the focused message AllowsUserClose.
    ''' Every other case, including an exception, which is swallowed, ends with it disabled or
    ''' unchanged.
    ''' </summary>
    Private Sub UpdatedelButton(ByVal ballow As Boolean)
        If gvcurrentMessage IsNot Nothing Then
            Try
                If ballow = True Then
                    Dim cm As CurrentMessage = CType(gvcurrentMessage.GetRow(gvcurrentMessage.FocusedRowHandle), CurrentMessage)
                    If cm IsNot Nothing Then
                        If cm.AllowsUserClose Then
                            If BarDelete IsNot Nothing Then BarDelete.Enabled = True
                            Exit Sub
                        End If
                    End If
                End If
                If BarDelete IsNot Nothing Then BarDelete.Enabled = False
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Fires every 5000 ms once LoadMe has set it. It is skipped until the live-average functions
    ''' exist.
    ''' </summary>
    Private Sub timAverage_Tick(sender As Object, e As EventArgs) Handles timAverage.Tick
        If _LiveAverageFuncs Is Nothing Then Exit Sub
        _LiveAverageFuncs.GetAverageTimes(_cust.SharedDataUIInfo)
        refreshAverage()
    End Sub

    Private Sub refreshAverage()

        ' Invalidating the first link of the bar item makes it repaint with the new averages.
        barAvDisplay.Links.Item(0).Invalidate()

    End Sub



    Private Sub LiveAverage1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' This is the same edit flow as the click handlers below. After OK, the averages are fetched
    ''' again and the period caption is updated.
    ''' </summary>
    Private Sub barAvDisplay_ItemDoubleClick(sender As Object, e As ItemClickEventArgs) Handles barAvDisplay.ItemDoubleClick
        Dim fr As New frmEditAverage(_LiveAverageFuncs)
        If fr.ShowDialog(Me) = DialogResult.OK Then
            _LiveAverageFuncs.GetAverageTimes(_cust.SharedDataUIInfo)
            refreshAverage()
            barLastMin.Caption = _LiveAverageFuncs.DisplayPeriod
        End If
        fr.Dispose()

    End Sub

    Private Sub barAvDisplay_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barAvDisplay.ItemClick
        Dim fr As New frmEditAverage(_LiveAverageFuncs)
        If fr.ShowDialog(Me) = DialogResult.OK Then
            _LiveAverageFuncs.GetAverageTimes(_cust.SharedDataUIInfo)
            refreshAverage()
            barLastMin.Caption = _LiveAverageFuncs.DisplayPeriod
        End If
        fr.Dispose()
    End Sub

    Private Sub barLastMin_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barLastMin.ItemClick
        Dim fr As New frmEditAverage(_LiveAverageFuncs)
        If fr.ShowDialog(Me) = DialogResult.OK Then
            _LiveAverageFuncs.GetAverageTimes(_cust.SharedDataUIInfo)
            refreshAverage()
            barLastMin.Caption = _LiveAverageFuncs.DisplayPeriod
        End If
        fr.Dispose()
    End Sub

    Private Sub RepositoryItemLiveAverageCtl1_MouseUp(sender As Object, e As MouseEventArgs) Handles RepositoryItemLiveAverageCtl1.MouseUp
        Dim fr As New frmEditAverage(_LiveAverageFuncs)
        If fr.ShowDialog(Me) = DialogResult.OK Then
            _LiveAverageFuncs.GetAverageTimes(_cust.SharedDataUIInfo)
            refreshAverage()
            barLastMin.Caption = _LiveAverageFuncs.DisplayPeriod
        End If
        fr.Dispose()
    End Sub
#Region "LoadMe"
    Private _CustomMapper As CalviLio.CustomMapper2
    ''' <summary>
    ''' The order matters. The getter is started before the first fetch, and customisation is
    ''' applied so _cust.Site and the view flags are ready. Custom columns are mapped and handed to
    ''' the getter before any data is bound. Registration is initialised before SetRegIcons(True).
    ''' </summary>
    Private Sub LoadMe()
        NMLogic.Client.CurrentMessageGetter3.Inst.init()
        NMLogic.Client.CurrentMessageGetter3.Inst.start()
        _PopUpMenuHandler.Init()
        SetCustomisationItems(_cust, True)
        RepositoryItemLiveAverageCtl1.Parent = Me
        _LiveAverageFuncs = RepositoryItemLiveAverageCtl1.LAF
        Me.Text = _cust.Site.SiteName & " Current Messages"
        _CustomMapper = CalviLio.CustomMapper2.Inst
        _CustomMapper.SetCustomColumns(Me.gvcurrentMessage, True, False)
        NMLogic.Client.CurrentMessageGetter3.Inst.CustomMapper = _CustomMapper
        ' An empty typed list is bound first so the grid has a source before the first diff
        ' arrives.
        CurrentMessageBindingSource.DataSource = New List(Of CurrentMessage)
        SetMessagesDataSourceandOther()
        If _cust.ViewUsers Then UserView1.Visible = True
        ' Hiding the control box leaves the exit button as the way to close the form.
        Me.ControlBox = False
        _allowDelegateRun = True
        timAverage.Interval = 5000
        AveragecallTimeGetter.Inst.UpdateTimeMS = 5000
        timAverage.Enabled = True
        SetTimerInterval()
        If _LiveAverageFuncs IsNot Nothing Then
            _LiveAverageFuncs.Deserialise()

            barLastMin.Caption = _LiveAverageFuncs.DisplayPeriod
            _LiveAverageFuncs.GetAverageTimes(_cust.SharedDataUIInfo)
            refreshAverage()
        End If
        ' The delete button stays off until a closable row gets focus.
        BarDelete.Enabled = False
        Registration.GetReg.Init()
        SetRegIcons(True, _cust.Site, barreg)
        ' This visibility also decides whether the popup menu offers Members at machines.
        If NotifyEvent.DB.HasEventsasCardMomvement Then
            BarMembersatMachines.Visibility = BarItemVisibility.Always
        Else
            BarMembersatMachines.Visibility = BarItemVisibility.Never
        End If
    End Sub

#End Region
    Private _chd As AldaZa.GridColumnheaderDrawer
    ''' <summary>
    ''' Gives the customisation interface, under its member name _chd, access to the header drawer
    ''' built in the constructor.
    ''' </summary>
    Private ReadOnly Property _chd2 As AldaZa.GridColumnheaderDrawer Implements Customisation.New.IClientForm._chd
        Get
            Return _chd
        End Get
    End Property
    ''' <summary>
    ''' This and the properties below hand controls of this form to the customisation, user-view and
    ''' popup-menu interfaces without making the controls public.
    ''' </summary>
    ReadOnly Property spl As System.Windows.Forms.Splitter Implements Customisation.New.IClientForm.spl
        Get
            Return Splitter1
        End Get
    End Property
    ReadOnly Property rc As DevExpress.XtraBars.Ribbon.RibbonControl Implements Customisation.New.IClientForm.rc
        Get
            Return RibbonControl1
        End Get
    End Property

    ReadOnly Property rsb As DevExpress.XtraBars.Ribbon.RibbonStatusBar Implements Customisation.New.IClientForm.rsb
        Get
            Return RibbonStatusBar1
        End Get
    End Property

    ReadOnly Property CMGrid As DevExpress.XtraGrid.GridControl Implements Customisation.New.IClientForm.CMGrid
        Get
            Return GridControl1
        End Get
    End Property

    ReadOnly Property bsz As DevExpress.XtraBars.BarStaticItem Implements Customisation.New.IClientForm.bsz
        Get
            Return BarStatusZones
        End Get
    End Property

    Private ReadOnly Property UserView1_IFormWithUserView As UserAvailableView Implements frmManageUsers.IFormWithUserView.UserView1
        Get
            Return UserView1
        End Get
    End Property

    Private ReadOnly Property gvcurrentMessage_IUserPopForm As GridView Implements PopUpMenuHandler.IUserPopForm.gvcurrentMessage
        Get
            Return gvcurrentMessage
        End Get
    End Property

    Private ReadOnly Property Userview1_IUserPopForm As UserAvailableView Implements PopUpMenuHandler.IUserPopForm.Userview1
        Get
            Return UserView1
        End Get
    End Property

    Private ReadOnly Property gvcurrentMessage_IClientForm As GridView Implements Customisation.New.IClientForm.gvcurrentMessage
        Get
            Return gvcurrentMessage
        End Get
    End Property

    Private ReadOnly Property userview1_IClientForm As UserAvailableView Implements Customisation.New.IClientForm.userview1
        Get
            Return UserView1
        End Get
    End Property

    Public ReadOnly Property Form As System.Windows.Forms.Form Implements PopUpMenuHandler.IUserPopForm.Form
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Mirrors _allowDelegateRun, so outside action runners see False once the form starts to
    ''' close.
    ''' </summary>
    Public Property AllowAction As Boolean Implements ALTEVIA.Utilities.IActionRunner.AllowAction
        Get
            Return _allowDelegateRun
        End Get
        Set(value As Boolean)
            _allowDelegateRun = value
        End Set
    End Property

    Private Sub UserView1_MenuItemClicked(sender As Object, e As UserAvailableView.UserAEventArgs) Handles UserView1.MenuItemClicked
        Uv_MenuItemClicked(sender, e, Me)
    End Sub
    ''' <summary>
    ''' Shared so other forms holding a user view can reuse the same menu handling, with frmparent
    ''' as the owner of their dialogs. cancel starts as False. After Change_User_Groups or
    ''' Edit_User, a True value reloads the users or refreshes the grid.
    ''' </summary>
    Friend Shared Sub Uv_MenuItemClicked(sender As Object, e As UserAvailableView.UserAEventArgs, frmparent As Form)
        Dim cancel As Boolean
        Dim usertochange As NMUser = e.NMUserParent
        ' The user's availability record and break state are reloaded before any action, so each
        ' handler works on current data. Actions with no user row get Nothing.
        If usertochange IsNot Nothing Then usertochange.UserAvailUpdate_Child = UserAvailUpdate.DB.GetUAUandBreakFrom(usertochange)

        Dim f As UserAvailableView = CType(sender, UserAvailableView)
        Select Case e.EV

            Case UserAvailableView.EventType.SendMessage_to
                Dim fr As New frmChooseUserSend(e.UA) With {.StartPosition = FormStartPosition.CenterParent}
                fr.ShowDialog(frmparent)
                fr.Dispose()

            Case UserAvailableView.EventType.Log_In_User
                ShowUserLogin(frmparent)
            Case UserAvailableView.EventType.Log_Out
                frmManageUsers.LogOut(usertochange, cancel, frmparent)

            Case UserAvailableView.EventType.Add_User
                frmManageUsers.AddUser(cancel, frmparent)

            Case UserAvailableView.EventType.Cancel_Break
                frmManageUsers.CancelBreak(usertochange, cancel, frmparent)
            Case UserAvailableView.EventType.Change_User_Groups
                frmManageUsers.ChangeUserGroups(usertochange, cancel, frmparent)
                If cancel = True Then CalviLio.UserView.UserAvailableListGetter2.Inst.Initusers()

            Case UserAvailableView.EventType.Change_Zones
                frmManageUsers.ChangeZones(usertochange, cancel, frmparent)

            Case UserAvailableView.EventType.Edit_User
                frmManageUsers.EditUser(usertochange, cancel, frmparent)
                If cancel = True Then f.RefreshGrid()


            Case UserAvailableView.EventType.Send_to_Break
                frmManageUsers.SendtoBreak(usertochange, cancel, frmparent)

            Case UserAvailableView.EventType.Change_Notifications
                frmManageUsers.ChangeNotifications(usertochange, cancel, frmparent)

            Case UserAvailableView.EventType.Create_Call_to
                frmManageUsers.CreateCall(usertochange, e.UA, cancel, frmparent)


        End Select

    End Sub

    ''' <summary>
    ''' Unlike ShowUsers, this uses the parent's own MDI parent rather than the shared host. It does
    ''' nothing when the parent is not an MDI child of an IShowFromMDI.
    ''' </summary>
    Private Shared Sub ShowUserLogin(parent As Form)
        Dim ip As IShowFromMDI = TryCast(parent.MdiParent, IShowFromMDI)
        If ip IsNot Nothing Then ip.Openchild(Of frmUserLogin)(Nothing, True)
    End Sub
#Region "IFormWithLiveAverage"
    ''' <summary>
    ''' LoadMe takes this from RepositoryItemLiveAverageCtl1.LAF, and it may be Nothing.
    ''' timAverage_Tick and LoadMe check for Nothing before using it.
    ''' </summary>
    Public Property _LiveAverageFuncs As LiveAverageFuncs Implements IFormWithLiveAverage._LiveAverageFuncs
#End Region
End Class
