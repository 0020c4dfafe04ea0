' A dialog offering three ways to log a user out: cancel, log out now, or log out after the
' current call. Both logout choices first check the connection, then update the user, record an
' event and close with OK. A failed connection check shows a message and leaves the dialog open.
Imports DAL.OBJ
Imports NMApp
Public Class frmLogoutChoice
    ''' <summary>
    ''' User given by the caller; every status update and event in this dialog refers to it.
    ''' </summary>
    Private _nmu As NMUser
    Sub New(ByVal nmu As NMUser)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _nmu = nmu
    End Sub

    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        ' Sets Cancel only, so no status is saved and no event is recorded.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub barCancelMessage_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCancelMessage.ItemClick
        If Not CalviLio.ConnectionCheck.IsConnectionOK Then
            MsgBox("No Connection")
            Return
        End If
        ' The logout status is saved before the UserLogout event is recorded.
        NMLogic.DataBaseSaver.ServiceSaver.Inst.LogoutUAUorPending(_nmu, Users.LoginStatus.NMUserLogout)
        CalviLio.AppEventManager.Inst.CreateNonBreakEvent(_nmu, Reports.AppEvents.UserLogout, _nmu.UserAvailUpdate_Child)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub barWaitforCall_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barWaitforCall.ItemClick
        If Not CalviLio.ConnectionCheck.IsConnectionOK Then
            MsgBox("No Connection")
            Return
        End If
        Dim mstrError As String = ""
        NMLogic.UAUController.Inst.MarkUserasLogOutAfterCall(_nmu, mstrError)
        ' On an error it is shown, no AutoLogout event is recorded and the dialog stays open.
        If (mstrError <> "") Then
            MsgBox(mstrError)
            Return
        End If
        ' Records AutoLogout rather than UserLogout, since this choice only marks the user for
        ' logout after a call.
        CalviLio.AppEventManager.Inst.CreateNonBreakEvent(_nmu, Reports.AppEvents.AutoLogout, _nmu.UserAvailUpdate_Child)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
