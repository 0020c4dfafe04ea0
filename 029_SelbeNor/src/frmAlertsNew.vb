''' <summary>
''' Lists alert records in a grid bound to a list loaded from the alert store, and lets the user
''' add, edit and delete them. The binding source's DataSource list is shared: the add and delete
''' handlers reach it through GetList, so the grid and that list must stay the same object. Cell
''' edits on the focused row are saved at once, but only when the alert reports itself valid. Delete
''' asks for confirmation and then asks the store whether deletion is allowed. Edit opens a dialog
''' chosen by the alert's AlertType and refreshes the grid when that dialog returns OK.
''' </summary>
Public Class frmAlertsNew

    ''' <summary>
    ''' The grid's defaults and lookups are set before the data is bound. The control box is hidden,
    ''' which leaves BarExit to close the form.
    ''' </summary>
    Private Sub frmAlerts_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        AldaZa.GridEditDefaults.Inst.SetDefaults(Of DAL.OBJ.Alert)(GridView1, False)

        Dim el As New AldaZa.EditorBuilder
        el.BuildgridLookups(Of DAL.OBJ.Alert)(GridView1, DAL.OBJ.Alert.DB)

        AlertBindingSource.DataSource = DAL.OBJ.Alert.DB.Getall
        Me.ControlBox = False
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub barAdd_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        GridView1.AddNewRow()
        ' The last list item is taken to be the row AddNewRow just appended. If the list is empty,
        ' no notify event is created.
        Dim am As DAL.OBJ.Alert = getlast()
        If Not am Is Nothing Then
            am.CreateNotifyEvent()
        End If
    End Sub

    ''' <summary>
    ''' With three alerts this returns index 2. With none it returns Nothing.
    ''' </summary>
    Private Function getlast() As DAL.OBJ.Alert
        Dim al As List(Of DAL.OBJ.Alert) = GetList()
        If al.Count > 0 Then
            Return al(al.Count - 1)
        End If
        Return Nothing
    End Function
    Private Sub GridView1_CellValueChanged(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' This reads the focused row rather than e.RowHandle. An invalid alert stays unsaved until
        ' a later edit makes it valid.
        Dim am As DAL.OBJ.Alert = GridView1.GetRow(GridView1.FocusedRowHandle)

        If am.IsValid Then
            DAL.OBJ.Alert.DB.SaveObject(am) 'update all changes
        End If
    End Sub

    Private Sub barDelete_ItemClick_1(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        If CalviLio.NMConfirm.Delete Then
            Dim am As DAL.OBJ.Alert = GridView1.GetRow(GridView1.FocusedRowHandle)
            ' The result carries an Allow flag and an Serror message, which is shown when deletion
            ' is refused.
            Dim deleteCheck As DORMERIX.Utilities.AllowDBDelete = DAL.OBJ.Alert.DB.AllowDelete(am)
            If deleteCheck.Allow Then
                DAL.OBJ.Alert.DB.Delete(am)
                ' The alert is also removed from the bound list, so that RefreshData stops showing
                ' it.
                GetList.Remove(am)
                GridView1.RefreshData()
            Else
                MsgBox(deleteCheck.Serror)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This casts the list assigned in Load, so callers work on the grid's own data.
    ''' </summary>
    Private Function GetList() As List(Of DAL.OBJ.Alert)
        Return AlertBindingSource.DataSource
    End Function

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Dim alm As DAL.OBJ.Alert = GridView1.GetRow(e.FocusedRowHandle)
        ' The Delete button follows whether a row is focused. When no row is focused, both
        ' captions keep their previous text.
        BarDelete.Enabled = Not alm Is Nothing
        If alm Is Nothing Then
        Else
            barName.Caption = alm.DisplayName
            barEdit.Caption = "Edit " & alm.DisplayName
        End If
    End Sub

    Private Sub barEdit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEdit.ItemClick
        Dim am As DAL.OBJ.Alert = GridView1.GetRow(GridView1.FocusedRowHandle)
        If Not am Is Nothing Then
            Dim frm As Form
            ' The three alarm types share frmSensorAlarm, and any type not listed falls back to
            ' frmAlertEdit.
            Select Case am.AlertType
                Case NMApp.AlertTypes.NotInSafeQueue
                    frm = New frmQueueLimitEdit(am)
                Case NMApp.AlertTypes.PersonsOfInterest
                    frm = New frmPersonsOfInterest(am)
                Case NMApp.AlertTypes.TierFIrstCallsNotReadCard
                    frm = New frmTierFirstCard(am)
                Case NMApp.AlertTypes.SensorAlarm, NMApp.AlertTypes.AssetAlarm, NMApp.AlertTypes.AreaAlarm
                    frm = New frmSensorAlarm(am)
                Case NMApp.AlertTypes.AverageCallTime
                    frm = New frmAverageCalltimes(am)
                Case NMApp.AlertTypes.CountMe
                    frm = New frmCountMeAlert(am)
                Case NMApp.AlertTypes.BaseUnitAlarm
                    frm = New frmBaseUnitAlarm(am)
                Case NMApp.AlertTypes.TimeatMachine
                    frm = New frmTimeatMachineAlert(am)
                Case Else
                    frm = New frmAlertEdit(am)
            End Select
            Try
                ' The grid refreshes only on OK. The Finally block disposes the dialog even if
                ' ShowDialog throws.
                If frm.ShowDialog = DialogResult.OK Then
                    GridView1.RefreshData()
                End If
            Finally
                frm.Dispose()
            End Try
        End If

    End Sub
End Class
