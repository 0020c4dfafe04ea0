' The client's main MDI window hosts child screens and reuses an open child of the requested type
' instead of creating a second one. It hides the ribbon while children opened with hideribbon are
' open, keeping a count so the ribbon reappears when the last of them closes. On load it decides
' whether to open the current message screen, using the stored client setting or else the registry
' value. It also sets up the sensor, people count and members-at-machines ribbon items and starts
' a five-second timer that refreshes the connection status. Several actions, and closing the
' window by the user, require a login at a given access level first.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports SQLLib.Common

Public Class frmMain
    Implements DalnoRo.IShowFromMDI

    ''' <summary>
    ''' Set by the splash-taking constructor so other code can reach the running main window; the
    ''' parameterless constructor leaves it unchanged.
    ''' </summary>
    Public Shared Inst As frmMain
    ''' <summary>
    ''' Number of open children created with hideribbon; GetnewForm raises it and ChildFormClosed
    ''' lowers it, showing the ribbon again once it reaches zero or below.
    ''' </summary>
    Private _hiddencount As Integer

    'VIS Marked
    Public Sub New(splash As nmSplash)

        ' This call is required by the designer.
        InitializeComponent()


        Inst = Me 
        ' Gives frmCurrentMessage this window through IShowFromMDI so it can open further children
        ' here.
        DalnoRo.frmCurrentMessage.IShowFromMDI = Me
        ' Kept so the splash is closed when this window closes.
        _NmSplash = splash

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Matches the exact runtime type, so a subclass of t is not treated as an existing instance;
    ''' the first live match is brought to front, and Nothing means the caller must create one.
    ''' </summary>
    Private Function GetExistingForm(Of t As {New, Form})() As Form


        For Each frm As Form In Me.MdiChildren

            If frm.[GetType]() Is GetType(t) Then
                
                If frm.IsDisposed = False Then
                    frm.BringToFront()
                    Return frm
                End If
            End If

        Next

        Return Nothing


    End Function


    ''' <summary>
    ''' Creates, parents and maximizes the form but does not show it. The FormClosed hook is
    ''' attached only for ribbon-hiding forms, so only they count toward _hiddencount.
    ''' </summary>
    Private Function GetnewForm(Of t As {New, Form})(Optional hideribbon As Boolean = False) As Form


        Dim frm As New t
        frm.MdiParent = Me
        frm.WindowState = System.Windows.Forms.FormWindowState.Maximized

        If hideribbon = True Then
            _hiddencount = _hiddencount + 1
            AddHandler frm.FormClosed, AddressOf ChildFormClosed
        End If

        Return frm
    End Function

    Private _frmLogin As ClientLogin
    ''' <summary>
    ''' A form passed in is returned as is, without being shown or parented. Otherwise an open child
    ''' of type t is reused, or a new one is created and shown. The ribbon is hidden before the
    ''' lookup, but _hiddencount only grows when a new form is created. For example, clicking
    ''' barView twice returns the same frmCurrentMessage, brought to front.
    ''' </summary>
    Public Function Openchild(Of t As {New, Form})(Optional frm As t = Nothing, Optional hideribbon As Boolean = False) As t Implements DalnoRo.IShowFromMDI.Openchild 'Form


         If hideribbon Then
            Me.RibbonControl1.Visible = False
        End If

        If frm Is Nothing Then
            frm = GetExistingForm(Of t)
        End If

        If frm Is Nothing Then

            frm = GetnewForm(Of t)(hideribbon)
            frm.Show()
            Return frm
        Else

            Return frm
        End If


    End Function

    Private Sub ChildFormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
        _hiddencount = _hiddencount - 1
        If _hiddencount <= 0 Then
            Me.RibbonControl1.Visible = True
        End If

    End Sub

    Private Sub frmMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub

    Private _NmSplash As nmSplash

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If _NmSplash IsNot Nothing Then _NmSplash.Close()
    End Sub

    ''' <summary>
    ''' Asks only when nothing has cancelled already and the user started the close, so other close
    ''' reasons skip the login prompt; a failed login keeps the window open.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.Cancel = False Then
            If e.CloseReason = CloseReason.UserClosing Then
                If checkClose() = False Then e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Me.MaximizeBox = True
        ' Connection status is refreshed every 5000 ms through Timer1_Tick.
        Me.Timer1.Interval = 5000
        Me.Timer1.Enabled = True

        Dim setting = DAL.OBJ.ClientSetting.DB.GetOne
        Dim ShouldOpenmessage As Boolean

        ' With no stored client setting, the registry value decides whether the message screen
        ' opens at start.
        If setting Is Nothing Then
            ShouldOpenmessage = NMApp.ClientRegistry.Inst.AutoClientScreen
        Else
            ShouldOpenmessage = setting.AutoClientScreen
        End If

        If ShouldOpenmessage Then
            Me.Openchild(Of DalnoRo.frmCurrentMessage)(Nothing, True)
        Else
            ' Without the auto-opened screen nothing hides the ribbon, so it is shown here.
            Me.RibbonControl1.Visible = True
        End If


        Dim HasSensors As Boolean
        ' The sensors ribbon group is then shown according to the HasSensors value after Init.
        CalviLio.Sensors.SensorButtonsHandler.Inst.Init(Me.RibbonControl1, HasSensors)
        Me.rpgSensors.Visible = HasSensors


        'Start ac count ribbon items on or off depanding on if we have people counters
        CalviLio.VisibilityController.ShowRPG(Of DAL.OBJ.CMeZone)(DAL.OBJ.CMeZone.DB, Me.rpgPeoplecounts) 



        ' Gives the MDI client area the same background as the form.
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is MdiClient Then ctrl.BackColor = Me.BackColor
        Next

        'Set Mamesat machines item 

        If DAL.OBJ.NotifyEvent.DB.HasEventsasCardMomvement Then
            ' The item is only available when card movement events exist.
            Me.BarMembersatMachines.Visibility = BarItemVisibility.Always
        Else
            Me.BarMembersatMachines.Visibility = BarItemVisibility.Never
        End If


    End Sub


    Private Sub barLogin_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLogin.ItemClick


        Me.Openchild(Of DalnoRo.frmManageUsers)(Nothing, True)

    End Sub

    Private Sub barView_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barView.ItemClick



        Me.Openchild(Of DalnoRo.frmCurrentMessage)(Nothing, True)

    End Sub


    Private Sub BarLocationName_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarLocationName.ItemClick

        ' The client registration settings open only after a successful NMClient-level login.
        Dim frm As Form = New ClientLogin(NMApp.AccessLevels.NMClient)
        frm.ShowDialog()
        frm.Dispose()
        If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Me.Openchild(Of DalnoRo.frmClientRegSettings)(Nothing, True)
        End If
    End Sub


    ''' <summary>
    ''' Returns True only when an AddLocations-level login succeeds; frmMain_FormClosing cancels the
    ''' close otherwise.
    ''' </summary>
    Private Function checkClose() As Boolean

        Dim frm As Form = New ClientLogin(NMApp.AccessLevels.AddLocations)
        frm.ShowDialog()
        frm.Dispose()
        If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Return True
        Else

            Return False
        End If


    End Function


    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
         Me.Close()
    End Sub


     
    ''' <summary>
    ''' Builds the caption from the status name, with underscores turned into spaces, plus the last
    ''' error message. Text longer than 210 characters is cut to its first 209.
    ''' </summary>
    Private Sub setbarCaption(esh As SQLLib.Serv.Errors.GarlaNoErrorHandler)
        Dim constat As String = esh.ConStatus.ToString.Replace("_", " ")
        constat += " " + esh.LastErrorMessage
        If constat.Length > 210 Then constat = constat.Substring(0, 209)

        Me.barConStatus.Caption = constat
    End Sub


    ''' <summary>
    ''' Passes the red, yellow and green flag images so the shared status routine can show them on
    ''' the status bar.
    ''' </summary>
    Private Sub SetconStatus()
        CalviLio.ConnectionStatus.SetconStatus(Me.barConStatus, Me.RibbonStatusBar1, _
                                                My.Resources._32_Flag_Red, _
                                               My.Resources._32_Flag_Yellow, _
                                               My.Resources._32_Flag_Green)
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        SetconStatus()

    End Sub


    Private Sub barsendMessage_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barsendMessage.ItemClick

        ' The send screen opens only while some user is logged in; otherwise a message box
        ' explains why.
        If DAL.OBJ.UserAvailUpdate.DB.UsersAreLoggedIn Then
            Me.Openchild(Of DalnoRo.frmChooseUserSend)(Nothing, True)
        Else
            MsgBox("No users are logged in to SelbeNor", , "SelbeNor")
        End If

    End Sub

    Private Sub barLogs_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLogs.ItemClick

        ' The error log requires an NMClient-level login and leaves the ribbon visible.
        Dim frm As Form = New ClientLogin(NMApp.AccessLevels.NMClient)
        frm.ShowDialog()
        frm.Dispose()
        If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Me.Openchild(Of frmErrorLog)(Nothing, False)
        End If


    End Sub


    ''' <summary>
    ''' The button's Tag carries the sensor data for the view; a button with no Tag does nothing.
    ''' The view opens in a new screen, not as an MDI child.
    ''' </summary>
    Private Sub ShowsensorView(bb As DevExpress.XtraBars.BarButtonItem)

        Dim SD = bb.Tag
        If SD IsNot Nothing Then

            Dim SV = New DalnoRo.frmSensorView With {.SC = SD}
            CalviLio.Screencontroller.Inst.ShowInNewScreen(SV)


        End If

    End Sub

    ''' <summary>
    ''' Each sensor button handler differs only in the button it passes to ShowsensorView.
    ''' </summary>
    Private Sub barViewSensor1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barViewSensor1.ItemClick
        ShowsensorView(barViewSensor1)
    End Sub

    Private Sub barViewSensor2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barViewSensor2.ItemClick
         ShowsensorView(barViewSensor2)
    End Sub

    Private Sub BarViewSensors3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarViewSensors3.ItemClick
        ShowsensorView(BarViewSensors3)
    End Sub

    Private Sub barViewSensors4_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barViewSensors4.ItemClick
        ShowsensorView(barViewSensors4)
    End Sub


    Private Sub barViewSensors5_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barViewSensors5.ItemClick
        ShowsensorView(barViewSensors5)
    End Sub

    Private Sub barViewSensors6_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barViewSensors6.ItemClick
        ShowsensorView(barViewSensors6)

    End Sub

    ''' <summary>
    ''' The battery status view opens in a new screen through the screen controller.
    ''' </summary>
    Private Sub barBattery_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barBattery.ItemClick
        CalviLio.Screencontroller.Inst.ShowInNewScreen(Of DalnoRo.frmBatteryStatus)(Nothing)

    End Sub


    Private Sub BarViewPeople_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarViewPeople.ItemClick
        CalviLio.Screencontroller.Inst.ShowInNewScreen(Of DalnoRo.frmCountmeClientView)(Nothing)
    End Sub

    Private Sub bartest_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bartest.ItemClick

    End Sub

    Private Sub barCloseCallData_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCloseCallData.ItemClick


        ' Hideschedule is called on the returned form whether it was just created or reused.
        Me.Openchild(Of DalnoRo.frmCloseCallData)(Nothing, False).Hideschedule()


    End Sub


    ''' <summary>
    ''' Reachable only when Load made this item visible.
    ''' </summary>
    Private Sub BarMembersatMachines_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarMembersatMachines.ItemClick
        Me.Openchild(Of DalnoRo.frmMembersAtMachines)(Nothing, False)
    End Sub

End Class
