' Shows the stored calendar events in an editable grid and opens dialogs to add, edit, reuse or
' delete them. On load the binding source is filled from the database, and GetList reads that same
' list back, so every handler works on one shared List(Of ScheduledEvent). Add and delete change
' that list and call RefreshData. The focused-row handler then turns toolbar buttons on or off by
' whether the focused event is completed.
Imports CR.Serv
Imports CRLib
Imports DORMERIX
Imports DAL.OBJ
Imports CalviLio
Imports DevExpress.XtraEditors
Imports AldaZa

Public Class frmCalendarEvents
    Private Sub frmAlerts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Grid defaults and lookup editors are set up while the binding source holds an empty
        ' typed list, and the real events are bound only afterwards.
        ScheduledEventBindingSource.DataSource = New List(Of ScheduledEvent)
        GridEditDefaults.Inst.SetDefaults(Of Alert)(GridView1, False)
        Call (New EditorBuilder).BuildgridLookups(Of ScheduledEvent)(GridView1, DAL.OBJ.ScheduledEvent.DB)
        ' GetList casts this data source to List(Of ScheduledEvent), so GetCalendarEvents must
        ' return that list type or every later handler fails on the cast.
        ScheduledEventBindingSource.DataSource = DAL.OBJ.ScheduledEvent.DB.GetCalendarEvents
        Me.ControlBox = False
    End Sub

    Private Sub barExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub barAdd_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick

        ' Passing Nothing opens the edit dialog for a new event. On OK, its result is appended to
        ' the bound list, and the dialog is disposed because a form shown with ShowDialog is not
        ' disposed on close.
        Dim add = New frmCalendarEdit(Nothing)
        If add.ShowDialog = DialogResult.OK Then
            GetList.Add(add.ScheduledEvent)
            Call GridView1.RefreshData()
        End If
        add.Dispose()
    End Sub


    ''' <summary>
    ''' Returns the last item in the bound list, which is the most recently added event, or Nothing
    ''' when the list is empty.
    ''' </summary>
    Private Function GetlastAdded() As ScheduledEvent
        Dim list = GetList()
        If list.Count > 0 Then
            Return list(list.Count - 1)
        End If
        Return Nothing
    End Function



#Region "Delete"
    ''' <summary>
    ''' When HasHistory refuses the delete, the user decides. OK returns a parameterless
    ''' AllowDBDelete, the same value returned when there is no history, while Cancel returns one
    ''' carrying a reason string.
    ''' </summary>
    Protected Function ExtraAllowDelete(obj As ScheduledEvent) As Utilities.AllowDBDelete
        Dim AllowDelete = ScheduledEvent.DB.HasHistory(obj)
        If Not AllowDelete.Allow Then
            If MsgBox("This Scheduled Event has history items do you wish to delete them", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Return New Utilities.AllowDBDelete
            Else
                Return New Utilities.AllowDBDelete("Cancelled by User")
            End If
        End If
        Return New Utilities.AllowDBDelete
    End Function
    Private Sub barDelete_ItemClick_1(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        If NMConfirm.Delete Then
            Dim delitem = DirectCast(GridView1.GetRow(GridView1.FocusedRowHandle), ScheduledEvent)
            If delitem IsNot Nothing AndAlso ExtraAllowDelete(delitem).Allow Then
                ' The row is deleted from the database before it is removed from the bound list,
                ' so a failing delete leaves the grid unchanged.
                ScheduledEvent.DB.Delete(delitem)
                GetList.Remove(delitem)
                Call GridView1.RefreshData()
            End If
        End If
    End Sub
#End Region

#Region "Detect Changes and Fix Toolbar"
    Private Function GetList() As List(Of ScheduledEvent)
        Return DirectCast(ScheduledEventBindingSource.DataSource, List(Of ScheduledEvent))
    End Function

    Private Sub GridView1_FocusedRowChanged(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        ' On the grid's new-item row, the caption shows the most recently added event instead, and
        ' reuse stays off.
        If e.FocusedRowHandle <> DevExpress.XtraGrid.GridControl.NewItemRowHandle Then
            Dim oRow As ScheduledEvent = DirectCast(GridView1.GetRow(e.FocusedRowHandle), ScheduledEvent)

            BarDelete.Enabled = oRow IsNot Nothing
            If oRow IsNot Nothing Then
                barName.Caption = oRow.NotName
                ' Completed events can be reused but not edited, and open events can be edited but
                ' not reused.
                barReuseEvent.Enabled = oRow.IsCompleted
                barEdit.Enabled = Not oRow.IsCompleted
            Else
                barReuseEvent.Enabled = False
                barEdit.Enabled = False
            End If
        Else
            Dim added = GetlastAdded()
            If added IsNot Nothing Then
                barName.Caption = added.NotName
            End If
            barReuseEvent.Enabled = False
        End If
    End Sub
#End Region

    Private Sub barReuseEvent_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barReuseEvent.ItemClick
        Dim pev = DirectCast(GridView1.GetRow(GridView1.FocusedRowHandle), ScheduledEvent)
        If pev IsNot Nothing Then
            Dim reuse = New frmReuseCalendarEvent(pev)
            If reuse.ShowDialog = DialogResult.OK Then
                ' The bound list itself is not changed here, and the grid is only redrawn.
                Call GridView1.RefreshData()
            End If
            reuse.Dispose()
        End If
    End Sub

    Private Sub barEdit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEdit.ItemClick
        Dim pev = DirectCast(GridView1.GetRow(GridView1.FocusedRowHandle), ScheduledEvent)
        If pev IsNot Nothing Then
            Dim reuse = New frmCalendarEdit(pev)
            If reuse.ShowDialog = DialogResult.OK Then
                Call GridView1.RefreshData()
            End If
            reuse.Dispose()
        End If

    End Sub
End Class
