' Shows the phone-type service devices in a grid where the user can add, edit and delete them, and
' can open a test dialog for the focused device. Load sets up the grid and binds it to the list of
' phone devices from the database layer, and GetList casts that same list back when a deleted row
' has to be removed. Each cell edit saves the row once it is valid. Changing the focused row turns
' the delete and test buttons on or off.
Imports System.Windows.Forms
Imports NMApp

Public Class frmMoblePhones

    Private Sub frmIMDevices_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AldaZa.GridEditDefaults.Inst.SetDefaults(Of DAL.OBJ.ServiceDevice)(GridView1, False)
        Dim EditorBuilder As New AldaZa.EditorBuilder
        EditorBuilder.BuildgridLookups(Of DAL.OBJ.ServiceDevice)(GridView1, DAL.OBJ.ServiceDevice.DB)
        ' GetList casts this DataSource back to List(Of ServiceDevice), so whatever is bound here
        ' must stay that type.
        ServiceDeviceBindingSource.DataSource = DAL.OBJ.ServiceDevice.DB.GetServiceDevicesByType(DeviceTypes.Phone)
        ControlBox = False
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub barAdd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        GridView1.AddNewRow()
    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' The focused row is treated as the edited one, and it is saved only once IsValid passes,
        ' so a half-filled new row is not written.
        Dim device As DAL.OBJ.ServiceDevice = GridView1.GetRow(GridView1.FocusedRowHandle)
        ' Rows created through AddNewRow get their type set here, so they match the phone filter
        ' used on load.
        device.DeviceType = DeviceTypes.Phone
        If device.IsValid Then frmPagers.lffServiceDevice.SaveDevice(device)
    End Sub

    Private Sub barDelete_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        If CalviLio.NMConfirm.Delete Then
            Dim device As DAL.OBJ.ServiceDevice = GridView1.GetRow(GridView1.FocusedRowHandle)
            ' When deletion is not allowed, the Serror text is shown and the row is kept.
            Dim canDel As DORMERIX.Utilities.AllowDBDelete = DAL.OBJ.ServiceDevice.DB.AllowDelete(device)
            If canDel.Allow Then
                DAL.OBJ.ServiceDevice.DB.Delete(device)
                ' Removing the device from the bound list and refreshing the grid updates the
                ' display without a reload.
                GetList.Remove(device)
                GridView1.RefreshData()
            Else
                MsgBox(canDel.Serror)
            End If

        End If
    End Sub

    Private Function GetList() As List(Of DAL.OBJ.ServiceDevice)
        Return CType(ServiceDeviceBindingSource.DataSource, List(Of DAL.OBJ.ServiceDevice))
    End Function

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Dim device As DAL.OBJ.ServiceDevice = GridView1.GetRow(e.FocusedRowHandle)
        ' A Nothing row, as in an empty grid, disables both delete and test.
        BarDelete.Enabled = (device IsNot Nothing)

        If device IsNot Nothing Then
            barName.Caption = device.DeviceAddress
            BarSendTest.Enabled = True
        Else
            BarSendTest.Enabled = False

        End If

    End Sub

    Private Sub bartestDect_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSendTest.ItemClick
        Dim pager As DAL.OBJ.ServiceDevice = GridView1.GetRow(GridView1.FocusedRowHandle)

        Using tst As New frmDeviceTest_2019_04_13(pager)
            tst.ShowDialog(Me)
        End Using
    End Sub

End Class
