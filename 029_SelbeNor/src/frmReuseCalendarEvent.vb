' Lets the user re-time a scheduled event. It binds the form to a fresh copy that is set to not
' completed, keeps the original's message and starts one hour from now. On save it copies those
' fields onto the original event, then saves it and closes with OK when it is valid.
Imports DevExpress.XtraBars
Public Class frmReuseCalendarEvent
    Dim _sch As DAL.OBJ.ScheduledEvent
    Public Sub New(ByVal sch As DAL.OBJ.ScheduledEvent)

        InitializeComponent()
        _sch = sch
        Dim temp As New DAL.OBJ.ScheduledEvent
        temp.IsCompleted = False
        temp.FirstEvent = Now + New TimeSpan(1, 0, 0)
        temp.CustomMessage = sch.CustomMessage
        ' The form is bound to the copy, so edits never touch _sch until Save is clicked.
        ScheduledEventBindingSource.DataSource = temp

    End Sub

    Private Sub barSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' EndEdit commits any pending control edits to the copy before its values are read.
        ScheduledEventBindingSource.EndEdit()
        Dim tmp = CType(ScheduledEventBindingSource.DataSource, DAL.OBJ.ScheduledEvent)
        Dim oldMessage = _sch.CustomMessage
        Dim oldFirstEvent = _sch.FirstEvent
        Dim oldIsCompleted = _sch.IsCompleted
        _sch.CustomMessage = tmp.CustomMessage
        _sch.FirstEvent = tmp.FirstEvent
        _sch.IsCompleted = tmp.IsCompleted
        If _sch.IsValid Then
            DAL.OBJ.ScheduledEvent.DB.SaveParentsandEvent(_sch)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' On invalid input the three fields revert, so the caller's event is left as it was
            ' and the dialog stays open for correction.
            MsgBox(_sch.sError)
            _sch.CustomMessage = oldMessage
            _sch.FirstEvent = oldFirstEvent
            _sch.IsCompleted = oldIsCompleted

        End If
    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
