' Handles the main window's ribbon commands for reports, setup screens and registration. Most
' buttons open a child form through Openchild. The call-report buttons share one frmNewReport
' window through ShowCallReports2, and the two notification-output buttons each open
' frmIPandWebOutputs with a different device type. Registration state reaches the ribbon in two
' ways: SetOldRegistration checks registration when the old scheme is enabled and may end the
' process, while SetRegStatus decodes stored site data into a status text and icon. CustomDrawItem
' then draws that status text wrapped inside its memo item and repositions the status icon.
Imports NMApp.Reports
Imports DalnoRo.FormHelpers
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars.BarManager

Imports DalnoRo.frmCloseCallData


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub barWalkthroughReport_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barWalkthroughReport.ItemClick
        Me.Openchild(Of frmWalkthroughReport)(Nothing, False)
    End Sub

    Private Sub barCancelRecording_ItemClick_2(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCancelRecording.ItemClick
        Me.Openchild(Of frmCMCancels)(Nothing, False)
    End Sub

    Private Sub barCloseCalldata_ItemClick_2(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCloseCalldata.ItemClick
        Me.Openchild(Of DalnoRo.frmCloseCallData)(Nothing, False)
    End Sub


    Private Sub barRegAdmin_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barRegisterAdmin.ItemClick
        Me.Openchild(Of frmNewRegistration)(Nothing, False)
    End Sub

    ''' <summary>
    ''' Shift+F5 toggles the admin registration button. KeyData carries the key together with its
    ''' modifier bits, so only that exact combination matches. A hidden button is shown and the
    ''' handler returns at once, while a visible one is hidden and refreshed.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyData
            Case System.Windows.Forms.Keys.F5 Or System.Windows.Forms.Keys.Shift

                If Me.barRegisterAdmin.Visibility = BarItemVisibility.Never Then
                    Me.barRegisterAdmin.Visibility = BarItemVisibility.Always
                    Exit Sub
                End If

                Me.barRegisterAdmin.Visibility = BarItemVisibility.Never
                Me.barRegisterAdmin.Refresh()


        End Select

    End Sub

    ''' <summary>
    ''' When the old registration scheme is enabled, shows the registration button and asks
    ''' TecCreate for a result. It uses the REGIST type on ordinary clients and WEBREGIST when this
    ''' install is the main app client; otherwise the button is hidden.
    ''' </summary>
    Private Sub SetOldRegistration()


        If NMApp.Settings.USEOLDREGISTRATION Then
            Me.barReg.Visibility = BarItemVisibility.Always

            Dim rt As NMLogic.WelleRex.TecCreate.ResultandBuff

            If Not NMApp.Registry.Inst.IsMainAppClient Then
                rt = NMLogic.WelleRex.TecCreate.Inst.GetRegistrationResult(Nothing, NMLogic.WelleRex.TecCreate.ResultTypes.REGIST, True, "")
            Else
                rt = NMLogic.WelleRex.TecCreate.Inst.GetRegistrationResult(Nothing, NMLogic.WelleRex.TecCreate.ResultTypes.WEBREGIST, True, "")
            End If


            ' Results above 2 are reported to the user, and results above 3 end the process at
            ' once unless the result is WEBREGOK. So a result of 3 shows its message and carries
            ' on, while 4 or more stops the application after the message.
            If rt.Result > 2 Then
                MsgBox(rt.ResultString)
            End If

            If rt.Result > 3 And rt.Result <> NMApp.RegistrationResult.WEBREGOK Then
                End
            End If

        Else
            Me.barReg.Visibility = BarItemVisibility.Never
        End If
    End Sub

    Private Sub TimReg_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimReg.Tick

    End Sub

    ''' <summary>
    ''' Rebuilds the ribbon's registration status from the site record in the database. The
    ''' encrypted SiteVals data is decrypted with the site name, its display string fills the status
    ''' item, and the status value then picks the icon.
    ''' </summary>
    Public Sub SetRegStatus()

        Dim rstatus As UpgraderApp.Registration.RegStatus
        Dim st As DAL.OBJ.SiteInfo = DAL.OBJ.SiteInfo.DB.GetSiteInfo()

        If Not st.SiteVals Is Nothing Then

            Dim reg As PelroLia.RegService.ServerReply.ApplicationandRegdata = PelroLia.RegService.ServerReply.Encryptedbase.DecryptapplicationBa(st.SiteVals, st.SiteName)

            ' The Select below branches on rstatus as it stands after GetDisplayString has been
            ' called with it.
            BarRegerrorString.EditValue = reg.GetDisplayString(rstatus)

            Select Case rstatus
                Case UpgraderApp.Registration.RegStatus.NOAPPPROVED
                    Me.BarRegIcon.ImageOptions.LargeImage = My.Resources._Error
                Case UpgraderApp.Registration.RegStatus.NOCONNECTION
                    Me.BarRegIcon.ImageOptions.LargeImage = My.Resources._32_Information
                Case UpgraderApp.Registration.RegStatus.CLIENTADVISOR

                    Me.BarRegIcon.ImageOptions.LargeImage = My.Resources._Error
                Case UpgraderApp.Registration.RegStatus.EXPIRED


                Case UpgraderApp.Registration.RegStatus.DEADLINEHAVEPASSED
                    Me.BarRegIcon.ImageOptions.LargeImage = My.Resources._Error
                Case UpgraderApp.Registration.RegStatus.OK
                    Me.BarRegIcon.ImageOptions.LargeImage = My.Resources.Control_Check_Box
                Case UpgraderApp.Registration.RegStatus.WILLEXPIRE
                    Me.BarRegIcon.ImageOptions.LargeImage = My.Resources._Error
                Case UpgraderApp.Registration.RegStatus.CANTREACHSERVER
                    Me.BarRegIcon.ImageOptions.LargeImage = My.Resources._Error

            End Select
        Else

            ' A site with no stored registration data at all is shown as an error with a fixed
            ' never-registered message.
            Me.BarRegIcon.ImageOptions.LargeImage = My.Resources._Error
            BarRegerrorString.EditValue = "Never Registered. Contact Prirobex to register."
        End If

    End Sub

    ''' <summary>
    ''' Takes over drawing for the edit item bound to RepositoryItemMemoEdit1, so its text wraps
    ''' over several lines and ends with an ellipsis when it does not fit. A Nothing value is drawn
    ''' as an empty string, and setting Handled stops the ribbon from drawing the item its default
    ''' way.
    ''' </summary>
    Private Sub ribbonControl1_CustomDrawItem(ByVal sender As Object, ByVal e As DevExpress.XtraBars.BarItemCustomDrawEventArgs) Handles RibbonControl1.CustomDrawItem
        Dim editItem As DevExpress.XtraBars.BarEditItemLink = TryCast(e.RibbonItemInfo.Item, DevExpress.XtraBars.BarEditItemLink)
        Dim mod7 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit = TryCast(e.RibbonItemInfo.Item.Edit, DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit)

        If editItem Is Nothing = False And mod7 Is Nothing = False Then
            If (mod7 Is Me.RepositoryItemMemoEdit1) Then
                Dim value As Object = editItem.EditValue
                If value Is Nothing Then
                    value = ""
                Else
                    value = value.ToString()
                End If
                e.RibbonItemInfo.Appearance.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
                e.RibbonItemInfo.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
                e.RibbonItemInfo.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                e.RibbonItemInfo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                e.RibbonItemInfo.Appearance.DrawString(e.Cache, CStr(value), e.Bounds)
                e.Handled = True
            End If
        End If

        ' Moves the registration icon's glyph down so its top sits half a glyph height below the
        ' item's top edge, keeping its X and size. For example, with Bounds.Y 10 and a 32-pixel
        ' glyph, it is drawn from Y 26.
        If e.RibbonItemInfo.Item Is Me.BarRegIcon.Links.Item(0) Then


            Dim n As New Point(e.GlyphBounds.X, CInt(e.Bounds.Y + e.GlyphBounds.Height / 2))
            e.RibbonItemInfo.GlyphBounds = New Rectangle(n, e.GlyphBounds.Size)

        End If

    End Sub


    Private Sub BarBehaviours_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBehaviours.ItemClick
        Me.Openchild(Of FrmCompBehaviors)(Nothing, False)
    End Sub

    Private Sub barAssesmentTypes_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAssesmentTypes.ItemClick
        Me.Openchild(Of frmCompAssessmentTypes)(Nothing, False)
    End Sub

    Private Sub barIPOutPuts_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barIPOutPuts.ItemClick
        ' Both output buttons open frmIPandWebOutputs through GetnewForm and differ only in the
        ' devtype set before Show: IPNOTIFY here and WEBNOTIFY below.
        Dim mys As frmIPandWebOutputs = GetnewForm(Of frmIPandWebOutputs)(False)
        mys.devtype = NMApp.DeviceTypes.IPNOTIFY
        mys.Show()
    End Sub

    Private Sub BarButtonItem4_ItemClick_2(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barwebOutput.ItemClick

        Dim mys As frmIPandWebOutputs = Me.GetnewForm(Of frmIPandWebOutputs)(False)
        mys.devtype = NMApp.DeviceTypes.WEBNOTIFY
        mys.Show()
    End Sub

    Private Sub BarCardMovements_ItemClick_3(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCardMovements.ItemClick
        Me.Openchild(Of frmCardMovements)(Nothing, False)
    End Sub

    Private Sub BarSitedataSettings_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSitedataSettings.ItemClick
        Me.Openchild(Of frmSiteDataEdit2)(Nothing, False)
    End Sub


    Private Sub barCallDetails_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCallDetails.ItemClick
        Me.Openchild(Of frmCallDetailsReport)(Nothing, False)
    End Sub

    Private Sub BarButtonItem4_ItemClick_3(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCameras.ItemClick
        Me.Openchild(Of frmFRCameras)(Nothing, False)
    End Sub

    Private Sub BarAttendantResponseTimes_ItemClick_4(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAttendantResponseTimes.ItemClick
        Me.Openchild(Of frmAttendantReport)(Nothing, False)
    End Sub

    Private Sub BaRmeberVisits_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BaRmeberVisits.ItemClick
        Me.Openchild(Of frmMemberVisitsReport)(Nothing, False)
    End Sub

    ''' <summary>
    ''' Keeps a single report window for every call report type. When none is open, a new
    ''' frmNewReport gets the report type before it is shown maximized as an MDI child of this form.
    ''' When one already exists, it switches to the requested type through ShowControls and is
    ''' brought forward instead of a second window opening.
    ''' </summary>
    Private Sub ShowCallReports2(ByVal rt As ReportTypes)
        Dim myf As frmNewReport = Me.GetExistingForm(Of frmNewReport)()
        If myf Is Nothing Then
            myf = New frmNewReport()
            myf.SetRT(rt)
            myf.WindowState = FormWindowState.Maximized

            myf.MdiParent = Me
            myf.Show()

        Else
            myf.ShowControls(rt)
            myf.BringToFront()
        End If

    End Sub


    ''' <summary>
    ''' The call-time, count, escalation, percentage, product and cancel buttons all route through
    ''' ShowCallReports2, so they share one window.
    ''' </summary>
    Private Sub BarReports_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAvergeCallTimes.ItemClick
        ShowCallReports2(ReportTypes.CallTimes)
    End Sub

    Private Sub BarCallCounts_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCallCounts.ItemClick
        ShowCallReports2(ReportTypes.CallCounts)

    End Sub

    Private Sub barEscalations_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEscalations.ItemClick
        ShowCallReports2(ReportTypes.Escalations)

    End Sub

    Private Sub BarCallPercentages_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCallPercentages.ItemClick
        ShowCallReports2(ReportTypes.CallPercentages)

    End Sub

    Private Sub BarProductReport_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarProductReport.ItemClick
        ShowCallReports2(ReportTypes.ProductReport)
    End Sub

    Private Sub barSceduledEvents_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSceduledEvents.ItemClick
        Me.Openchild(Of frmScheduledEvents)(Nothing, False)
    End Sub


    Private Sub BarCanceledCalls_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCanceledCalls.ItemClick
        ShowCallReports2(ReportTypes.Cancels)
    End Sub

End Class
