' A dialog that lets the user pick an available attendant from a grid and records a dispatch or
' transfer of a current message as a CurMessageUpdate. The constructor keeps the message and
' update type and binds the attendant list. The save button builds the update from the focused row
' plus machine and zone data looked up for the message. It confirms through frmCreateCall, then
' saves and closes with OK. A shared helper saves the same kind of record directly, without the
' dialog.
Imports NMApp.Messaging
Imports DevExpress.Utils
Imports DAL.OBJ
Imports DevExpress.XtraGrid.Views.Base
Imports CalviLio
Public Class frmTransferDispatchCall
    Dim _cm As CurrentMessage
    Dim _CMUpdateType As CurrentMessageUpdateType
    Public Sub New(cm As CurrentMessage, lst As List(Of UserAvailable), CMUpdateType As CurrentMessageUpdateType)

        ' This call is required by the designer.
        InitializeComponent()
        _cm = cm
        _CMUpdateType = CMUpdateType
        ' The caption comes from the enum name with underscores turned into spaces, so
        ' ASSIGNED_FOR_DISPATCH shows as "ASSIGNED FOR DISPATCH"; the Load handler replaces it
        ' when the message already has an attendant.
        Me.Text = _CMUpdateType.ToString.Replace("_", " ")
        UserAvailableBindingSource.DataSource = lst
        If CMUpdateType = CurrentMessageUpdateType.ASSIGNED_FOR_DISPATCH Then
            Me.barSave.Caption = "Dispatch"
        Else
            Me.barSave.Caption = "Transfer"
        End If

    End Sub


    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        Dim cmu As New CurMessageUpdate
        With cmu
            .CMUpdateType = Me._CMUpdateType
            .CurrentMessage_ID = CLng(_cm.PrimaryKey)
            ' This is Nothing when no row is focused; the check further down then skips saving and
            ' leaves the form open.
            .UserAvailable_Parent = Me.gvUser.GetRow(Me.gvUser.FocusedRowHandle)
            .NotifyEvent_Parent = _cm.NotifyEvent_Parent

            ' Machine and zone come from this lookup rather than from _cm; if it returns Nothing,
            ' the dialog cancels before any record is built or saved.
            Dim cmDest As CurrentMessage = CurrentMessage.DB.GetMachineandzoneparents(_cm)
            If cmDest Is Nothing Then
                frmCreateCall.MyMsgBox(_CMUpdateType, "Cannot get find message", False)
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
            .Machine_ID = cmDest.Machine_ID
            .Machine_IDString = cmDest.Machine_IDString
            ' Only a dispatch stamps the current time; a transfer carries over the dispatch time
            ' already on the message.
            If _CMUpdateType = CurrentMessageUpdateType.ASSIGNED_FOR_DISPATCH Then
                .TimeDispatched = Now
            Else
                .TimeDispatched = cmDest.TimeDispatched
            End If
            .NMMachine_Parent = cmDest.NMMachine_Parent
            .ZoneSequence_Parent = cmDest.ZoneSequence_Parent
        End With
        If cmu.UserAvailable_Parent IsNot Nothing Then
            ' The record is saved only when the confirmation returns OK; any other result closes
            ' the dialog as Cancel.
            If frmCreateCall.GetCreateCallResult(cmu, cmu.UserAvailable_Parent, _CMUpdateType) = Windows.Forms.DialogResult.OK Then

                CurMessageUpdate.DB.SaveObject(cmu)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Unlike the dialog path, this copies machine and zone fields straight from cm without a
    ''' lookup and stamps Now whatever the update type.
    ''' </summary>
    Shared Sub CreateCMUSave(cm As CurrentMessage, ua As UserAvailable, utype As CurrentMessageUpdateType)
        Dim cmu As New CurMessageUpdate
        cmu.CMUpdateType = utype
        cmu.CurrentMessage_ID = CLng(cm.PrimaryKey)
        cmu.UserAvailable_Parent = ua
        cmu.NotifyEvent_Parent = cm.NotifyEvent_Parent
        cmu.Machine_ID = cm.Machine_ID
        cmu.Machine_IDString = cm.Machine_IDString
        cmu.TimeDispatched = Now
        cmu.NMMachine_Parent = cm.NMMachine_Parent
        cmu.ZoneSequence_Parent = cm.ZoneSequence_Parent
        CurMessageUpdate.DB.SaveObject(cmu)
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmTransferCall_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ImageDrawing.UsergroupImageController.Inst.InitRefresh()
        If _cm IsNot Nothing Then
            If _cm.UserAvailable_Parent IsNot Nothing Then
                Me.Text = "Transfer call from " & _cm.UserAvailable_Parent.AttandantName
            End If
        End If
        gvUser.RefreshData()
    End Sub

    Private Sub gvUser_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles gvUser.FocusedRowChanged
        Dim ua As UserAvailable = gvUser.GetRow(gvUser.FocusedRowHandle)
        If ua IsNot Nothing Then
            ' The button text follows the focus, for example "ASSIGNED FOR DISPATCH to " plus the
            ' attendant name, and overwrites the Dispatch or Transfer caption set in the
            ' constructor.
            Me.barSave.Caption = _CMUpdateType.ToString.Replace("_", " ") & " to " & ua.AttandantName

        Else

            Me.barSave.Caption = _CMUpdateType.ToString.Replace("_", " ")
        End If
    End Sub


    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles gvUser.CustomDrawCell
        ' Each cell is drawn by the same image controller that Load refreshes.
        ImageDrawing.UsergroupImageController.Inst.UserCellDrawer.Draw(e, gvUser, False)

    End Sub

    Private Sub GridControl1_Click(sender As Object, e As EventArgs) Handles GridControl1.Click

    End Sub
End Class
