' Hosts the main MDI window's ribbon. On load it runs a fixed series of startup initialisation and
' database fix-up calls, then sets which ribbon pages and buttons are visible from the current
' user's access level, the registry and the database. Almost every ribbon click goes through
' Openchild, which reuses an open, undisposed MDI child of the exact requested type or creates a
' new maximised one. Children opened with hideribbon hide the ribbon, and the shared _HiddenCount
' brings it back when the last of them closes. A one-second timer repaints the connection status,
' and closing this form also closes the login form handed to the constructor.
Imports DevExpress.XtraBars
Imports NMServiceFuncs
Imports NMApp.Debugging
Imports AldaZa
Imports System.Net.Mail
Imports System.Net.Mime
Imports NMApp.AppLogging
Imports NMApp.AppEvents
Imports NMApp
Imports NMLogic
Imports DalnoRo
Imports DAL.OBJ
Imports CalviLio
Imports SQLLib
Imports CalviLio.Exceptions
Imports CodeEx.DelFuncs
Imports CalviLio.UiResolving
Imports NMLogic.Init


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements CodeEx.DelFuncs.IFormWithEXHandler, DalnoRo.IShowFromMDI

    ''' <summary>
    ''' Shared UserStatController instance, declared WithEvents so its events can be handled in this
    ''' class; frmMain_Load reads its CurrentUserAccessLevel to decide which ribbon pages are shown.
    ''' </summary>
    Private WithEvents _us As CalviLio.UserStatController = CalviLio.UserStatController.Inst


    ''' <summary>
    ''' Registers this form as the IShowFromMDI host of frmCurrentMessage, so that form can open MDI
    ''' children through Openchild, and keeps the login form that started the session.
    ''' </summary>
    Public Sub New(ByVal frmLogin As frmServerLogin)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        DalnoRo.frmCurrentMessage.IShowFromMDI = Me

        ' frmMain_FormClosed calls Close on this reference, so the constructor expects a non-null
        ' login form.
        _frmLogin = frmLogin


    End Sub

    ''' <summary>
    ''' GET - return the form to fail on, if exception thrown
    ''' </summary>
    Public ReadOnly Property Form As System.Windows.Forms.Form Implements CodeEx.DelFuncs.IFormWithEXHandler.Form
        Get
            ' The main form is itself the form that exception handling reports against.
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' hjandle the failure fro a form
    ''' </summary>
    Public Sub Handlefail(preamble As String, ex As System.Exception) Implements CodeEx.DelFuncs.IFormWithEXHandler.Handlefail
        ' Joins the preamble, one space and the exception message into a single message box, e.g.
        ' preamble "Save failed" and message "Timeout" show "Save failed Timeout".
        MsgBox(preamble + " " + ex.Message)

    End Sub


    ''' <summary>
    ''' GET - returns a dfault fail delragate, whcih calls to handlefail
    ''' </summary>
    Public ReadOnly Property FailRunner As CodeEx.DelFuncs.FailDelRunner Implements CodeEx.DelFuncs.IFormWithEXHandler.FailRunner
        Get
            ' Created on first access and cached in _runner, so every later caller shares one
            ' runner bound to this form.
            If (_runner Is Nothing) Then
                _runner = New CodeEx.DelFuncs.FailDelRunner(Me)

            End If
            Return _runner
        End Get
    End Property

    ''' <summary>
    ''' Startup sequence: log the start, run the initialisation and fix-up routines, then set ribbon
    ''' visibility. The visibility calls come after the fix-ups so they read data the fix-ups may
    ''' have changed.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' The log entry carries the configured log file path, so the log itself records where it
        ' is being written.
        NMApp.AppLogging.AppLogger.Inst.Log(AppLogLevel.INFORMATION, "frmMain", "Back office application started. LogFilePath=" + NMApp.Registry.Inst.LogFilePath, {"Startup"}, Nothing, False)

        Dim bb As New DevReports.DevStartEndDates
        bb.GetCurrentScheduledDates(Now, DateInterval.Hour, Now.Date)

        ' Registration area starts with the icon and error text hidden and only the barReg button
        ' visible; TimReg, whose handler is in another part of this class, is started here.
        BarRegIcon.Visibility = BarItemVisibility.Never
        BarRegerrorString.Visibility = BarItemVisibility.Never
        barReg.Visibility = BarItemVisibility.Always
        TimReg.Enabled = True

        ' Escalation group keys, service device online-status settings and alert types are
        ' initialised before any child form can be opened from the ribbon.
        GeneralInit.UpdateEscalationUserGroupPks()
        GeneralInit.InitSeviceDevicesIgnoreOnlineStatus()

        GeneralInit.InitPlayeralertType()
        ' Client images are initialised with the ServerDebugger instance that barAppLog later
        ' reads today's log file from.
        ImageInit.InitClientImages(ServerDebugger.This)

        'doo misc. fixes
        NMLogic.InitDBFixUpgrade.Inst.FixOldSensorConnects()

        ' The notify-events button caption comes from the plural display name of the NotifyEvent
        ' type rather than a fixed string.
        barnotifyEvents.Caption = NMApp.ObjectNames.GetNamePlural(GetType(NotifyEvent))

        MapItemConnectionFix.Inst.FixConnections()

        NMLogic.Products.Initialistion.InitiliseDirectPrinting()

        ' BarService enabled state, admin ribbon pages and people-counting visibility are set here
        ' and are not recalculated by anything in this file.
        EnableButtons()
        EnableRibbonpages(Me._us.CurrentUserAccessLevel)
        EnableDisablePeoplecounting()

        Initialisation.InitDebugDirectoryIfNotinReg()

        ' Ticks every 1000 ms; each tick calls SetconStatus to refresh the status bar flag.
        Me.Timer1.Interval = 1000
        Me.Timer1.Enabled = True

        Me.SetOldRegistration()

        ' A new Registry object is created here, separate from the shared Registry.Inst used
        ' elsewhere in this method.
        Dim rr As New NMApp.Registry()

        ' BarPop3, the connection-test button, appears only when HasOneconnection returns True for
        ' EMAIL connections with the ToVendo target.
        If NMConnection.DB.HasOneconnection(ConnectionType.EMAIL, ConnectionTargets.ToVendo) = True Then
            Me.BarPop3.Visibility = BarItemVisibility.Always
        Else
            Me.BarPop3.Visibility = BarItemVisibility.Never
        End If

        Dim dummy As Boolean
        ' dummy fills the second argument; its value is not read after the call. The sensor
        ' buttons handler is given the ribbon control to work on.
        CalviLio.Sensors.SensorButtonsHandler.Inst.Init(Me.RibbonControl1, dummy)

    End Sub


    ''' <summary>
    ''' Matches by exact type, so subclasses of t are not reused, and skips disposed children. The
    ''' first match is brought to the front before it is returned; Nothing means no open instance.
    ''' </summary>
    Private Function GetExistingForm(Of t As {Form, New})() As Form

        Dim f As Form

        For Each f In Me.MdiChildren
            If f.GetType Is GetType(t) AndAlso Not f.IsDisposed Then
                f.BringToFront()
                Return f
            End If
        Next

        Return Nothing

    End Function
    ''' <summary>
    ''' Same exact-type, undisposed filter as GetExistingForm, but collects every match and leaves
    ''' z-order alone. Returns an empty list, never Nothing, when there are none.
    ''' </summary>
    Private Function GetExistingForms(Of t As {Form, New})() As List(Of t)

        Dim f1 As Form
        Dim list As New List(Of t)

        For Each f1 In Me.MdiChildren
            If f1.GetType Is GetType(t) AndAlso Not f1.IsDisposed Then
                list.Add(CType(f1, t))


            End If
        Next

        Return list

    End Function
    ''' <summary>
    ''' New children are always maximised MDI children of this form. With hideribbon, the form is
    ''' counted in _HiddenCount and hooked to ChildFormClosed so the ribbon can be restored when the
    ''' last such form closes.
    ''' </summary>
    Private Function GetnewForm(Of t As {Form, New})(Optional hideribbon As Boolean = False) As t
        Dim f As New t
        f.MdiParent = Me
        f.WindowState = FormWindowState.Maximized

        If hideribbon = True Then
            _HiddenCount += 1
            AddHandler f.FormClosed, AddressOf Me.ChildFormClosed
        End If

        Return f
    End Function

    ''' <summary>
    ''' Opening frmUsers twice creates it on the first click; on the second, GetExistingForm finds
    ''' it, brings it to the front and it is shown again, so one instance per type is kept. A form
    ''' passed in frm skips the lookup and is shown as given.
    ''' </summary>
    Public Function Openchild(Of t As {Form, New})(Optional ByVal frm As t = Nothing, Optional hideribbon As Boolean = False) As t Implements DalnoRo.IShowFromMDI.Openchild

        If hideribbon = True Then
            ' The ribbon is hidden before the lookup, so it is hidden whether the form ends up
            ' reused or newly created.
            Me.RibbonControl1.Visible = False
        End If

        ' Only when no form was passed is an existing open child of type t looked up.
        If frm Is Nothing Then
            frm = CType(GetExistingForm(Of t)(), t)

        End If

        ' Both branches call Show and return the form. The new-form branch differs only in
        ' creating and parenting the form first.
        If frm Is Nothing Then
            frm = GetnewForm(Of t)(hideribbon)
            frm.Show()
            Return frm
        Else
            frm.Show()
            Return frm

        End If

    End Function

    ''' <summary>
    ''' Runs only for children created with hideribbon. Testing &lt;= 0 rather than = 0 still
    ''' restores the ribbon if the count drops below zero.
    ''' </summary>
    Private Sub ChildFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        _HiddenCount -= 1
        If _HiddenCount <= 0 Then
            Me.RibbonControl1.Visible = True
        End If
    End Sub

    Private Sub bbUsers_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbUsers.ItemClick

        Openchild(Of frmUsers)()

    End Sub
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' Closing the main window closes the login form that started the session.
        Me._frmLogin.Close()

    End Sub
    ''' <summary>
    ''' ShowButton's result, converted with CBool, drives the whole people-counting area: the ribbon
    ''' page, its group and both report buttons are shown or hidden together.
    ''' </summary>
    Private Sub EnableDisablePeoplecounting()

        Dim show As Boolean = CBool(CalviLio.VisibilityController.ShowButton(Of CMeZone)(CMeZone.DB, Me.BarPeopleclientView))

        Me.rpPeopleCounting.Visible = show

        If show = True Then
            Me.barReportPeoplCounting.Visibility = BarItemVisibility.Always
            Me.barCountmeDevice.Visibility = BarItemVisibility.Always
        Else
            Me.barReportPeoplCounting.Visibility = BarItemVisibility.Never
            Me.barCountmeDevice.Visibility = BarItemVisibility.Never
        End If

        Me.rpgPeopleCounts.Visible = show
    End Sub
    ''' <summary>
    ''' show starts as False and becomes True only for SpecUserAdmin or System. Every other level,
    ''' including unknown values, hides all six configuration pages.
    ''' </summary>
    Private Sub EnableRibbonpages(ByVal alevel As AccessLevels)

        Dim show As Boolean

        If alevel = AccessLevels.SpecUserAdmin Then
            show = True
        End If

        If alevel = AccessLevels.System Then
            show = True
        End If

        Me.rpgDevices.Visible = show
        Me.rpMessageconfig.Visible = show
        Me.rpSelbenor.Visible = show
        Me.rpSettingsandDevices.Visible = show
        Me.rpgSensorConfig.Visible = show
        Me.RibbonPage2.Visible = show


    End Sub
    Private Sub EnableButtons()
        ' The service button is disabled when the registry marks this install as the main app
        ' client.
        Me.BarService.Enabled = (Not NMApp.Registry.Inst.IsMainAppClient)
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.SetconStatus()
    End Sub

    Private Sub SetconStatus()
        ' ConnectionStatus chooses among the red, yellow and green flag images and updates
        ' barConStatus on the status bar.
        ConnectionStatus.SetconStatus(Me.barConStatus, Me.RibbonStatusBar1, My.Resources._32_Flag_Red, My.Resources._32_Flag_Yellow, My.Resources._32_Flag_Green)
        ' The status bar is refreshed explicitly so the new flag shows on each one-second tick.
        Me.RibbonStatusBar1.Refresh()
    End Sub
    Private Sub barVenuesZones_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barVenuesZones.ItemClick
        Openchild(Of frmVenuesandZones)()
    End Sub
    Private Sub BarConnections_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarConnections.ItemClick
        Openchild(Of frmConnections)()
    End Sub
    Private Sub BarmsgMapping_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarmsgMapping.ItemClick
        Openchild(Of frmMappingSplit)()

    End Sub
    ''' <summary>
    ''' Despite its name, this handler is wired to barTiers and opens the member groups form.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTiers.ItemClick
        Openchild(Of frmMemberGroups)()

    End Sub
    Private Sub barnotifyEvents_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barnotifyEvents.ItemClick
        Openchild(Of frmNotifyEvents)()
    End Sub

    Private Sub barSettings_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSettings.ItemClick
        Openchild(Of frmSettings)()
    End Sub
    Private Sub barEscalation_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEscalation.ItemClick
        Openchild(Of frmEscalationGroupsandChildren)()
    End Sub
    Private Sub barBreaks_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barBreaks.ItemClick
        Openchild(Of frmBreaks)()
    End Sub
    Private Sub barUserGroups_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barUserGroups.ItemClick
        Openchild(Of frmUserGroups)()
    End Sub
    Private Sub barMapFiles_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barMapFiles.ItemClick
    End Sub
    Private Sub barPagers_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barPagers.ItemClick
        Openchild(Of frmPagers)()
    End Sub
    Private Sub BarService_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarService.ItemClick
        Openchild(Of frmService)()
    End Sub
    ''' <summary>
    ''' Wired to barPOI; it opens the customer first-cards form.
    ''' </summary>
    Private Sub barCustomes_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barPOI.ItemClick
        Openchild(Of frmCustomerFirstCards)()

    End Sub
    Private Sub barMarchine_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barMarchineSeries.ItemClick
        Openchild(Of frmAllSequences)()
    End Sub

    Private Sub BarManageUsers_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarManageUsers.ItemClick
        ' Opened with hideribbon, so the ribbon stays hidden until every hide-ribbon child opened
        ' through GetnewForm is closed.
        Openchild(Of DalnoRo.frmManageUsers)(, True)
    End Sub

    Private Sub BarMessages_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarMessages.ItemClick

        Openchild(Of DalnoRo.frmCurrentMessage)(, True)
    End Sub

    Private Sub BarSetLocation_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSetLocation.ItemClick
        ' Client registration settings open only after a second login at SpecUserAdmin level
        ' returns OK; a cancelled or failed dialog leaves nothing opened.
        Dim f As New frmServerLogin(AccessLevels.SpecUserAdmin)
        f.ShowDialog()

        If f.DialogResult = DialogResult.OK Then

            ' Hides the ribbon like the other hide-ribbon children.
            Openchild(Of DalnoRo.frmClientRegSettings)(, True)
        End If
    End Sub

    Private Sub barNotGroups_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barNotGroups.ItemClick
        Openchild(Of frmNotifyGroups)()
    End Sub
    Private Sub BarSplitters_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSplitters.ItemClick
        Openchild(Of frmSplitters)()
    End Sub
    Private Sub barMachines_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barMachines.ItemClick
        Openchild(Of frmMachines)()
    End Sub


    Private Sub BarPassThrough_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPassThrough.ItemClick


        Me.Openchild(Of frmPassThroughFilters)()

    End Sub
    Private Sub barSplitterTest_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSplitterTest.ItemClick
        Openchild(Of frmSplitterMap)()
    End Sub

    Private Sub BarDefinitions_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDefinitions.ItemClick
        Openchild(Of frmDefinitions)()
    End Sub

    Private Sub BarMessageItems_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarMessageItems.ItemClick
        Openchild(Of frmMessageItems)()
    End Sub

    Private Sub barEmailSettings_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEmailSettings.ItemClick
        Openchild(Of frmEmailSettings)()
    End Sub

    Private Sub barDect_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDect.ItemClick
        Openchild(Of frmDectExtensions)()
    End Sub

    Private Sub barEmailReports_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEmailReports.ItemClick
        Openchild(Of frmEmailReports)()
    End Sub

    Private Sub barAppLog_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAppLog.ItemClick

        ' Shows today's debug log file in a modal viewer only if the file exists on disk;
        ' otherwise the user gets a plain message.
        Dim s As System.IO.FileInfo = ServerDebugger.This.TodaysFile

        If s.Exists Then
            Dim f As New frmServiceLog(s.FullName)
            f.ShowDialog()
        Else
            MsgBox("File does not exist")
        End If


    End Sub

    Private Sub barAppEvents_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAppEvents.ItemClick
        Openchild(Of frmAppEventReports)()
    End Sub

    Private Sub barAppLogViewer_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAppLogViewer.ItemClick
        Openchild(Of frmAppLog)()
    End Sub

    Private Sub barConnDiag_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barConnDiag.ItemClick
        Openchild(Of frmConnectionDiagnostics)()
    End Sub

    Private Sub barCustomMapping_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCustomMapping.ItemClick
        Openchild(Of frmCustomMapping)()
    End Sub

    Private Sub barCustColNames_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCustColNames.ItemClick
        Openchild(Of frmCustomColNames)()
    End Sub

    Private Sub barAlerts_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAlerts.ItemClick
        Openchild(Of frmAlertsNew)()
    End Sub


    Private Sub bardbMapping_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bardbMapping.ItemClick
        Openchild(Of frmDbMapping)()
    End Sub

    Private Sub barAchiveSettings_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAchiveSettings.ItemClick

        Openchild(Of frmArchiveSettings)()
    End Sub

    Private Sub BarImDevices_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarImDevices.ItemClick


    End Sub

    Private Sub BarMobiles_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarMobiles.ItemClick
        Openchild(Of frmMoblePhones)()
    End Sub

    Private Sub BarSendMessage_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSendMessage.ItemClick
        ' The send-message form opens only while UsersAreLoggedIn reports at least one logged-in
        ' user.
        If UserAvailUpdate.DB.UsersAreLoggedIn Then
            Openchild(Of DalnoRo.frmChooseUserSend)()
        Else
            MsgBox("No users are logged in to SelbeNor", vbOKOnly, "SelbeNor")
        End If

    End Sub

    Private Sub barOneoffSchedule_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barOneoffSchedule.ItemClick
        Openchild(Of frmCalendarEvents)()
    End Sub

    Private Sub BarCustomcolMapping_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCustomcolMapping.ItemClick
        Openchild(Of frmCustomColumnsmapping)()
    End Sub

    Private Sub barActivityLog_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barActivityLog.ItemClick
        Openchild(Of frmMappingActivity)()
    End Sub

    ''' <summary>
    ''' No Handles clause, so no ribbon item is wired to this method in this file.
    ''' </summary>
    Private Sub BarMapActivity_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
    End Sub

    Private Sub barProducts_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barProducts.ItemClick

        Openchild(Of frmProdCategorys)()

    End Sub

    Private Sub barProdPrinter_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barProdPrinter.ItemClick
        Openchild(Of frmProdPrinters2)()
    End Sub

    Private Sub BarScripting_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarScripting.ItemClick
        Openchild(Of frmScripting)()
    End Sub

    Private Sub BarButtonItem3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        Openchild(Of frmEmailDevices)()
    End Sub

    Private Sub BarUserImport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarUserImport.ItemClick
        Openchild(Of frmUserImport)()
    End Sub

    Private Sub barPrintItems_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barPrintItems.ItemClick

        Openchild(Of frmPrintitems)()

    End Sub

    ''' <summary>
    ''' Wired to barEula; the EULA opens as a modal dialog owned by this form rather than as an MDI
    ''' child.
    ''' </summary>
    Private Sub BarButtonItem4_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEula.ItemClick
        Dim f As New frmEula()
        f.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Wired to barReg, the registration button made visible at load.
    ''' </summary>
    Private Sub BarButtonItem5_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barReg.ItemClick

        Openchild(Of frmRegistration)()

    End Sub

    Private Sub BarMembers_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarMembers.ItemClick
        Openchild(Of frmCustomers)()
    End Sub

    Private Sub barSelbeNorsssItems_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSelbeNorsssItems.ItemClick
        Openchild(Of frmSelbeNorssageItems)()

    End Sub

    Private Sub barMemberSettings_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barMemberSettings.ItemClick
        Openchild(Of frmMemberSettings)()
    End Sub

    Private Sub barSoftwareUpdate_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSoftwareUpdate.ItemClick

    End Sub

    Private Sub barSupdateStatus_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSupdateStatus.ItemClick

    End Sub

    ''' <summary>
    ''' Reachable only when the email connection check at load made BarPop3 visible.
    ''' </summary>
    Private Sub BarPop3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPop3.ItemClick
        Openchild(Of CommonForms.frmConnectionTest)()

    End Sub

    Private Sub BarMobileApp_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarMobileApp.ItemClick
        Openchild(Of frmMobileApps)()
    End Sub

    Private Sub barConfigSensor_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barConfigSensor.ItemClick
        Openchild(Of frmAnaSensorConfig)()
    End Sub

    Private Sub barSensorCats_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSensorCats.ItemClick
        Openchild(Of frmSensoryCategorys)()

    End Sub


    ''' <summary>
    ''' A button's Tag is expected to hold a SensorCategory; a button with another Tag, or none,
    ''' does nothing. One frmSensorView is kept per category, matched by PrimaryKey. Example: with a
    ''' view open for category key 3, clicking the key 3 button brings it to the front, while
    ''' clicking the key 5 button opens a second view.
    ''' </summary>
    Private Sub ShowsensorView(bb As BarButtonItem)

        Dim sc As SensorCategory = TryCast(bb.Tag, SensorCategory)

        If sc IsNot Nothing Then

            ' Lookup uses exact type and skips disposed forms, the same as Openchild, but returns
            ' every open view so categories can be compared.
            Dim forms As List(Of DalnoRo.frmSensorView) = GetExistingForms(Of DalnoRo.frmSensorView)()

            If forms.Count = 0 Then
                Dim f As DalnoRo.frmSensorView = GetnewForm(Of DalnoRo.frmSensorView)()
                f.SC = sc
                f.Show()
            Else
                ' Exit Sub ends the method as soon as a view for the same category is found, so
                ' the new-form code below runs only when none matches.
                For Each f As DalnoRo.frmSensorView In forms

                    If f.SC.PrimaryKey = sc.PrimaryKey Then
                        f.BringToFront()
                        Exit Sub
                    End If
                Next

                ' No open view matched this category, so another view is created next to the
                ' existing ones. Sensor views never hide the ribbon.
                Dim f2 As DalnoRo.frmSensorView = GetnewForm(Of DalnoRo.frmSensorView)()
                f2.SC = sc
                f2.Show()

            End If
        End If


    End Sub

    ''' <summary>
    ''' The seven sensor view buttons differ only in which button they pass, so the category comes
    ''' from that button's Tag.
    ''' </summary>
    Private Sub BarViewSensor1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarViewSensor1.ItemClick
        ShowsensorView(Me.BarViewSensor1)
    End Sub

    Private Sub barViewSensor2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barViewSensor2.ItemClick
        ShowsensorView(Me.barViewSensor2)
    End Sub

    Private Sub barViewSensor3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barViewSensor3.ItemClick
        ShowsensorView(Me.barViewSensor3)
    End Sub

    Private Sub barViewSensor4_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barViewSensor4.ItemClick
        ShowsensorView(Me.barViewSensor4)
    End Sub

    Private Sub barViewSensor5_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barViewSensor5.ItemClick
        ShowsensorView(Me.barViewSensor5)
    End Sub

    Private Sub barViewSensor6_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barViewSensor6.ItemClick
        ShowsensorView(Me.barViewSensor6)
    End Sub

    Private Sub barViewSensor7_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barViewSensor7.ItemClick
        ShowsensorView(Me.barViewSensor7)
    End Sub

    Private Sub barSenseorBaseUnit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSenseorBaseUnit.ItemClick
        Openchild(Of frmSensorBaseUnits)()
    End Sub

    Private Sub barBattery_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barBattery.ItemClick
        Openchild(Of DalnoRo.frmBatteryStatus)()
    End Sub

    Private Sub BarSensorReport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSensorReport.ItemClick
        Openchild(Of frmSensorReports)()
    End Sub

    Private Sub BarCountmeView_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCountmeView.ItemClick
        Openchild(Of DalnoRo.frmCountmeView)()
    End Sub

    Private Sub BarPeopleclientView_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPeopleclientView.ItemClick
        ' The people-counting client view hides the ribbon while it is open.
        Openchild(Of DalnoRo.frmCountmeClientView)(, True)
    End Sub

    Private Sub barPeoplCounting_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barReportPeoplCounting.ItemClick

        Openchild(Of frmCountMeReport)()

    End Sub

    Private Sub barCountmeDevice_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCountmeDevice.ItemClick
        Openchild(Of frmCountmeDeviceRpt)()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to BarCountmeEvents.
    ''' </summary>
    Private Sub BarButtonItem4_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCountmeEvents.ItemClick
        Openchild(Of CountMeCommon.frmCountMeEvents)()
    End Sub

    Private Sub barManualDispatch_ItemClick_2(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barManualDispatch.ItemClick
        Openchild(Of frmManualActivation)()
    End Sub

    Private Sub BarUserPageOpt_ItemClick_2(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarUserPageOpt.ItemClick
        Openchild(Of frmUserPageOptions)()
    End Sub


    Private Sub frmMain_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub BarCoasterPager_ItemClick_2(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCoasterPager.ItemClick
        Openchild(Of frmCoasterPagers)()
    End Sub

    Private Sub BarPmMachines_ItemClick_2(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPmMachines.ItemClick

    End Sub

    Private Sub Barsensorcons_ItemClick_2(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles Barsensorcons.ItemClick
        Openchild(Of frmSensorConnections)()
    End Sub

    Private Sub barClientSettings_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barClientSettings.ItemClick
        Openchild(Of frmClientSettings)()
    End Sub

    Private Sub barMachineGroups_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barMachineGroups.ItemClick

        Openchild(Of frmNotifyMachineGroups)()
    End Sub

    Private Sub barWalkthroughs_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barWalkthroughs.ItemClick
        ' Like most handlers here, it reuses an open walkthroughs form if one exists.
        Openchild(Of frmWalkthroughs)()
    End Sub
End Class
