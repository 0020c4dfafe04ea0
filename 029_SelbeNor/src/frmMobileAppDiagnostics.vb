' Lets the user pick a mobile-app connection and a mobile service device, run the mobile
' diagnostics against them, and work through the resulting checks. The latest report is kept in
' _report, which the grid, detail pane, log entry, clipboard copy, file save and fix logging all
' read. RunTests must store a report before ShowReport and LogReport do anything. Applying a fix
' invokes the check's own action, reloads both pickers so they hold fresh objects, and then runs
' the tests again. The preselection keys keep the same connection and device chosen across that
' reload.
Imports System.Text
Imports DAL.OBJ
Imports NMApp
Imports NMApp.AppLogging
Imports ServiceFuncs.MobileDiagnostics

Public Class frmMobileAppDiagnostics

    ' Optional preselection passed to the constructor.
    Private _initialDevicePk As Integer
    ''' <summary>
    ''' Both keys stay 0 when nothing was passed, which the Pick functions treat as no preference.
    ''' ReloadSelectedObjects later overwrites them with the current selection.
    ''' </summary>
    Private _initialConnectionPk As Integer

    ' The most recent diagnostics report.
    Private _report As MobileDiagReport

    ' True while the pickers are being loaded.
    Private _loading As Boolean

    ''' <summary>
    ''' Keys are converted with CInt, so an object whose key is 0 cannot be told apart from no
    ''' preselection.
    ''' </summary>
    Public Sub New(Optional ByVal sd As ServiceDevice = Nothing,
                   Optional ByVal nmcon As NMConnection = Nothing)
        InitializeComponent()
        If sd IsNot Nothing Then _initialDevicePk = CInt(sd.PrimaryKey)
        If nmcon IsNot Nothing Then _initialConnectionPk = CInt(nmcon.PrimaryKey)
    End Sub

    Private Sub frmMobileAppDiagnostics_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Removing the control box drops the title-bar buttons, which leaves the Exit bar item as
        ' the on-screen way to close.
        Me.ControlBox = False
        Me.LoadPickers()
    End Sub

    Private Sub LoadPickers()
        ' The Finally block resets the flag even when a load throws, so it never stays set.
        _loading = True
        Try
            ' Each picker's EditValue is set to a list object itself, which the Selected
            ' properties later read back with TryCast.
            Dim cons As IList = NMConnection.DB.GetByTargetType(ConnectionTargets.MobileApp)
            Me.lueConnection.Properties.DataSource = cons
            Me.lueConnection.Properties.DisplayMember = NMConnection.Prop.DeviceName.ToString
            Me.lueConnection.Properties.ShowHeader = False
            Me.lueConnection.Properties.NullText = "(no mobile connection configured)"
            Me.lueConnection.EditValue = Me.PickConnection(cons)

            Dim devs As IList = ServiceDevice.DB.GetServiceDevicesByTypewithConParent(DeviceTypes.Mobile)
            Me.lueDevice.Properties.DataSource = devs
            Me.lueDevice.Properties.DisplayMember = ServiceDevice.Prop.DeviceName.ToString
            Me.lueDevice.Properties.ShowHeader = False
            Me.lueDevice.Properties.NullText = "(no mobile devices)"
            Me.lueDevice.EditValue = Me.PickDevice(devs)
        Catch ex As Exception
            Me.lblStatus.Caption = "Could not load the device list: " & ex.Message
        Finally
            _loading = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns the list item whose key matches the preselection, otherwise the first item. For
    ''' example, with key 7 absent from the list, item 0 is chosen. An empty or Nothing list gives
    ''' Nothing, so the picker shows its NullText.
    ''' </summary>
    Private Function PickConnection(ByVal cons As IList) As NMConnection
        If cons Is Nothing OrElse cons.Count = 0 Then Return Nothing
        If _initialConnectionPk <> 0 Then
            For Each c As NMConnection In cons
                If c.PrimaryKey = _initialConnectionPk Then Return c
            Next
        End If
        Return CType(cons(0), NMConnection)
    End Function

    ''' <summary>
    ''' Uses the same rule as PickConnection: a matching key wins, otherwise item 0, and Nothing for
    ''' an empty list.
    ''' </summary>
    Private Function PickDevice(ByVal devs As IList) As ServiceDevice
        If devs Is Nothing OrElse devs.Count = 0 Then Return Nothing
        If _initialDevicePk <> 0 Then
            For Each d As ServiceDevice In devs
                If d.PrimaryKey = _initialDevicePk Then Return d
            Next
        End If
        Return CType(devs(0), ServiceDevice)
    End Function

    Private ReadOnly Property SelectedConnection As NMConnection
        Get
            ' TryCast yields Nothing for an empty picker or any non-connection value, and RunTests
            ' and barSendTest use that as their guard.
            Return TryCast(Me.lueConnection.EditValue, NMConnection)
        End Get
    End Property

    Private ReadOnly Property SelectedDevice As ServiceDevice
        Get
            Return TryCast(Me.lueDevice.EditValue, ServiceDevice)
        End Get
    End Property

    ' ---- Run / fix / report ----

    Private Sub barRun_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barRun.ItemClick
        Me.RunTests()
    End Sub

    ''' <summary>
    ''' A connection is required, but the device may be Nothing and is passed to Run unchanged.
    ''' </summary>
    Private Sub RunTests()
        If Me.SelectedConnection Is Nothing Then
            MsgBox("There is no mobile app connection configured. Add one under Connections first.",
                   MsgBoxStyle.Exclamation, "Mobile App Diagnostics")
            Return
        End If

        Dim options As New MobileDiagOptions
        options.SendLivePush = Me.chkLivePush.Checked
        ' The If operator replaces a Nothing text with "" so Trim cannot fail.
        options.ServerLogPathOverride = If(Me.txtLogPath.Text, "").Trim
        ' The run is synchronous on the UI thread, so each progress message pumps the message loop
        ' to repaint the status bar. This also lets other clicks be handled mid-run.
        options.Progress = Sub(msg)
                               Me.lblStatus.Caption = msg
                               Application.DoEvents()
                           End Sub

        Me.lblStatus.Caption = "Running tests..."
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        ' If Run throws, _report keeps the previous report. The Return still passes through
        ' Finally to restore the cursor, and showing and logging are skipped.
        Try
            Dim diag As New MobileAppDiagnostics
            _report = diag.Run(Me.SelectedConnection, Me.SelectedDevice, options)
        Catch ex As Exception
            Me.lblStatus.Caption = "Diagnostics failed: " & ex.Message
            MsgBox("The diagnostics could not run: " & ex.Message,
                   MsgBoxStyle.Critical, "Mobile App Diagnostics")
            Return
        Finally
            Me.Cursor = Cursors.Default
        End Try

        Me.ShowReport()
        Me.LogReport()
    End Sub

    Private Sub ShowReport()
        If _report Is Nothing Then Return
        ' Checks are sorted by Severity, then by Category, and ResetBindings makes the grid
        ' re-read the new list.
        Me.CheckBindingSource.DataSource = _report.Checks.OrderBy(Function(c) c.Severity).ThenBy(Function(c) c.Category).ToList
        Me.CheckBindingSource.ResetBindings(False)

        Me.lblStatus.Caption = _report.Summary
        Me.UpdateFixButton()
        Me.ShowSelectedDetail()

        ' ShowSelectedDetail and UpdateFixButton have already run above. Moving focus to row 0
        ' raises FocusedRowChanged, which refreshes them for the first row.
        If Me.gvChecks.RowCount > 0 Then Me.gvChecks.FocusedRowHandle = 0
    End Sub

    Private Sub LogReport()
        If _report Is Nothing Then Return
        Try
            ' The entry is logged as Error when any check failed and as Info otherwise, with the
            ' full text report attached.
            Dim level As AppLogLevel = If(_report.FailCount = 0, AppLogLevel.Info, AppLogLevel.Error)
            AppLogging.AppLogger.Inst.Log(level, "Mobile",
                                          "Mobile app diagnostics: " & _report.Summary,
                                          New String() {"Mobile", "Push", "Test"},
                                          _report.ToText, False)
        Catch
            ' never let logging break the screen
        End Try
    End Sub

    Private Sub gvChecks_RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles gvChecks.RowStyle
        ' Rows that are not a MobileCheck keep their default appearance; otherwise the back colour
        ' follows the check's status.
        Dim c As MobileCheck = TryCast(Me.gvChecks.GetRow(e.RowHandle), MobileCheck)
        If c Is Nothing Then Return
        Select Case c.Status
            Case MobileCheckStatus.Fail
                e.Appearance.BackColor = Color.FromArgb(255, 210, 210)
            Case MobileCheckStatus.Warn
                e.Appearance.BackColor = Color.FromArgb(255, 245, 190)
            Case MobileCheckStatus.Pass
                e.Appearance.BackColor = Color.FromArgb(215, 245, 215)
            Case MobileCheckStatus.Skipped
                e.Appearance.BackColor = Color.FromArgb(238, 238, 238)
            Case Else
                e.Appearance.BackColor = Color.White
        End Select
    End Sub

    Private Sub gvChecks_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles gvChecks.FocusedRowChanged
        Me.UpdateFixButton()
        Me.ShowSelectedDetail()
    End Sub

    Private Sub gvChecks_DoubleClick(sender As Object, e As EventArgs) Handles gvChecks.DoubleClick
        ' Double-clicking a row with an available fix applies that fix.
        If Me.FocusedCheck() IsNot Nothing AndAlso Me.FocusedCheck.CanFix Then Me.FixFocused()
    End Sub

    Private Function FocusedCheck() As MobileCheck
        Return TryCast(Me.gvChecks.GetRow(Me.gvChecks.FocusedRowHandle), MobileCheck)
    End Function

    Private Sub UpdateFixButton()
        Dim c As MobileCheck = Me.FocusedCheck
        ' The Fix button is enabled only while the focused row is a check that offers a fix.
        Me.barFix.Enabled = (c IsNot Nothing AndAlso c.CanFix)
    End Sub

    ''' <summary>
    ''' Builds the detail text from the status, category, title and detail. The advice block is
    ''' added only for non-empty advice, and the fix block only when a fix exists.
    ''' </summary>
    Private Sub ShowSelectedDetail()
        Dim c As MobileCheck = Me.FocusedCheck
        If c Is Nothing Then
            Me.memoDetail.Text = ""
            Return
        End If
        Dim sb As New StringBuilder
        sb.AppendLine(c.StatusText & "   " & c.Category & " - " & c.Title)
        sb.AppendLine()
        sb.AppendLine(c.Detail)
        If c.Advice <> "" Then
            sb.AppendLine()
            sb.AppendLine("What this means:")
            sb.AppendLine(c.Advice)
        End If
        If c.CanFix Then
            sb.AppendLine()
            sb.AppendLine("Fix available (click Fix Selected):")
            sb.AppendLine(c.FixDescription)
        End If
        Me.memoDetail.Text = sb.ToString
    End Sub

    Private Sub barFix_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barFix.ItemClick
        Me.FixFocused()
    End Sub

    ''' <summary>
    ''' Re-checks CanFix so that the double-click and button paths share the same guard before
    ''' asking for confirmation.
    ''' </summary>
    Private Sub FixFocused()
        Dim c As MobileCheck = Me.FocusedCheck
        If c Is Nothing OrElse Not c.CanFix Then Return

        If MsgBox(c.Title & vbCrLf & vbCrLf &
                  "Problem:" & vbCrLf & c.Detail & vbCrLf & vbCrLf &
                  "This will change:" & vbCrLf & c.FixDescription & vbCrLf & vbCrLf &
                  "Apply this change?",
                  MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Apply Fix") <> MsgBoxResult.Yes Then Return

        Dim errMsg As String
        Try
            ' FixAction returns an error message, and an exception's message is treated the same
            ' way as a returned error.
            errMsg = c.FixAction.Invoke
        Catch ex As Exception
            errMsg = ex.Message
        End Try

        ' In Visual Basic a Nothing string equals "", so a Nothing return also counts as success.
        If errMsg <> "" Then
            MsgBox("The fix could not be applied:" & vbCrLf & vbCrLf & errMsg, MsgBoxStyle.Critical, "Apply Fix")
            Return
        End If

        Try
            ' Logging failures are swallowed here as well. The device name and key come from the
            ' report the fix was chosen from.
            AppLogging.AppLogger.Inst.Log(AppLogLevel.Info, "Mobile",
                                          "Mobile diagnostics fix applied: " & c.Title & " - " & c.FixDescription,
                                          New String() {"Mobile", "Push", "Test"},
                                          "Device: " & _report.DeviceName & " (#" & _report.DevicePk & ")" & vbCrLf &
                                          "Problem: " & c.Detail, False)
        Catch
        End Try

        MsgBox("Fix applied. The tests will now run again.", MsgBoxStyle.Information, "Apply Fix")
        ' Reloading first makes the rerun use freshly loaded connection and device objects, which
        ' the fix may have changed.
        Me.ReloadSelectedObjects()
        Me.RunTests()
    End Sub

    ''' <summary>
    ''' The current keys are captured before LoadPickers replaces the lists. If an item is gone
    ''' after the reload, its picker falls back to the first item.
    ''' </summary>
    Private Sub ReloadSelectedObjects()
        Dim cPk As Integer = If(Me.SelectedConnection Is Nothing, 0, CInt(Me.SelectedConnection.PrimaryKey))
        Dim dPk As Integer = If(Me.SelectedDevice Is Nothing, 0, CInt(Me.SelectedDevice.PrimaryKey))
        _initialConnectionPk = cPk
        _initialDevicePk = dPk
        Me.LoadPickers()
    End Sub

    Private Sub barCopy_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCopy.ItemClick
        If _report Is Nothing Then
            MsgBox("Run the tests first.", MsgBoxStyle.Information, "Mobile App Diagnostics")
            Return
        End If
        Try
            ' The clipboard gets the same text as the log entry and the saved file.
            Clipboard.SetText(_report.ToText)
            Me.lblStatus.Caption = "Report copied to the clipboard."
        Catch ex As Exception
            MsgBox("Could not copy the report: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        If _report Is Nothing Then
            MsgBox("Run the tests first.", MsgBoxStyle.Information, "Mobile App Diagnostics")
            Return
        End If
        ' The file name carries a second-resolution timestamp and goes in the user's temp folder.
        ' Process.Start then opens it with the application associated with .txt.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath,
                                             "MobileAppDiagnostics_" & Now.ToString("yyyyMMdd_HHmmss") & ".txt")
        Try
            IO.File.WriteAllText(path, _report.ToText)
            Process.Start(path)
            Me.lblStatus.Caption = "Report saved to " & path
        Catch ex As Exception
            MsgBox("Could not save the report: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub barSendTest_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSendTest.ItemClick
        If Me.SelectedConnection Is Nothing Then
            MsgBox("There is no mobile app connection configured.", MsgBoxStyle.Exclamation)
            Return
        End If
        ' The test form is shown modally over this form for the selected connection, and Using
        ' disposes it once it closes.
        Using f As New frmTestMobileApp(Me.SelectedConnection)
            f.StartPosition = FormStartPosition.CenterParent
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

End Class
