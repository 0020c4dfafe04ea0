' A dialog where a user picks a break and is sent on it. The constructor binds a new
' UserAvailUpdate to the form and builds its lookups. Each of the three toolbar buttons checks the
' connection and then calls SendtoBreakwithstatus, which asks UAUController to send the user to
' the chosen break. On success it raises a break event, copies the break and status into the
' caller's object and closes with OK. A timer keeps rechecking whether the user is busy and swaps
' which buttons are shown.
Imports NMLogic
Imports AldaZa
Imports NMApp
Public Class frmBreak
    ''' <summary>
    ''' The caller's object; it is changed only after a successful send, so the caller can read the
    ''' chosen break and status.
    ''' </summary>
    Private _oldUau As DAL.OBJ.UserAvailUpdate
    Private _nmu As DAL.OBJ.NMUser

    Public Sub New(ByVal nmu As DAL.OBJ.NMUser, ByVal oldUau As DAL.OBJ.UserAvailUpdate)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _nmu = nmu
        _oldUau = oldUau

        ' The form edits a fresh object rather than _oldUau, so cancelling leaves the caller's
        ' object untouched.
        Me.UserAvailUpdateBindingSource.DataSource = New DAL.OBJ.UserAvailUpdate
        Dim bb As New AldaZa.EditorBuilder
        bb.SetService(DAL.OBJ.UserAvailUpdate.DB)
        bb.BuildFormSpinsandLookups(Of DAL.OBJ.UserAvailUpdate)(Me)


    End Sub
    Private Function GetUau() As DAL.OBJ.UserAvailUpdate
        Return Me.UserAvailUpdateBindingSource.DataSource
    End Function
    Private Sub SendtoBreakwithstatus(ByVal breakStat As NMApp.BreakStatus, ByVal bmustwait As Boolean)
        ' EndEdit commits pending control values into the bound object before Break_Parent is
        ' read.
        Me.UserAvailUpdateBindingSource.EndEdit()
        Dim uau As DAL.OBJ.UserAvailUpdate = GetUau()

        If uau.Break_Parent IsNot Nothing Then
            Dim stMessage As String = ""
            Dim bsucces As Boolean = NMLogic.UAUController.Inst.SendtoBreak(_nmu, uau.Break_Parent, stMessage, breakStat)
            ' A non-empty message from the controller is shown even when the send succeeds.
            If stMessage <> "" Then MsgBox(stMessage, , "SelbeNor")
            If bsucces Then
                ' bmustwait is True only from the wait-for-call button.
                CalviLio.AppEventManager.Inst.CreatBreakEvent(_nmu, uau, breakStat, bmustwait)
                Me._oldUau.Break_Parent = uau.Break_Parent
                Me._oldUau.BreakStatus = breakStat

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            MsgBox("Please choose a break", vbOKOnly, "SelbeNor")
        End If

    End Sub
    Private Sub BarSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        If CalviLio.ConnectionCheck.IsConnectionOK() = False Then : MsgBox("No Connection") : Exit Sub
        End If
        SendtoBreakwithstatus(BreakStatus.Auto, False)
    End Sub

    Private Sub barexit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barexit.ItemClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Dim uau As DAL.OBJ.UserAvailUpdate = GetUau()
        Me.Close()
    End Sub
    Private Sub SetCallStatus()
        ' When busy, Save is hidden and the send-and-cancel and wait-for-call buttons plus the
        ' status label are shown. When not busy, the reverse applies.
        Dim bBusy As Boolean = DAL.OBJ.UserAvailable.DB.UserAvailableIsBusy(_nmu)
        If bBusy = True Then
            Me.BarSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.BarSendandCancel.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Me.barWaitForCall.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        Else
            Me.BarSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Me.BarSendandCancel.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.barWaitForCall.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
        Me.lbAvailStatus.Visible = bBusy
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        SetCallStatus()
    End Sub

    Private Sub barWaitForCall_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barWaitForCall.ItemClick
        If CalviLio.ConnectionCheck.IsConnectionOK() = False Then : MsgBox("No Connection") : Exit Sub
        End If
        SendtoBreakwithstatus(BreakStatus.Auto, True)
    End Sub

    Private Sub frmBreak_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetCallStatus()
        ' The timer starts after the first check so the buttons stay current while the dialog is
        ' open.
        Timer1.Enabled = True
    End Sub

    Private Sub BarSendandCancel_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSendandCancel.ItemClick
        If CalviLio.ConnectionCheck.IsConnectionOK() = False Then : MsgBox("No Connection") : Exit Sub
        End If
        ' Used while the user is busy, and sends with the ShouldNotBeOnBreak status instead of
        ' Auto.
        SendtoBreakwithstatus(BreakStatus.ShouldNotBeOnBreak, False)
    End Sub
End Class
