' Lists the email-type service devices in a grid and lets the user add, edit, delete and test
' them. Load fills the binding source with a list fetched by type. Edits are saved as each cell
' changes, once the row passes validation. Deletes go to the database first and then to the same
' list the grid shows. Focus changes decide which bar buttons are enabled.
Imports DevExpress.XtraGrid.Views.Base
Imports AldaZa

Public Class frmEmailDevices
    Private Sub frmIMDevices_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        GridEditDefaults.Inst.SetDefaults(Of DAL.OBJ.ServiceDevice)(Me.GridView1, False)
        Dim EB As New AldaZa.EditorBuilder
        EB.BuildgridLookups(Of DAL.OBJ.ServiceDevice)(Me.GridView1, DAL.OBJ.ServiceDevice.DB)

        ' The data source is the fetched list itself, so GetList can cast it back and deletions
        ' can be mirrored without reloading.
        Me.ServiceDeviceBindingSource.DataSource = DAL.OBJ.ServiceDevice.DB.GetServiceDevicesByType(NMApp.DeviceTypes.Email)
        Me.ControlBox = False
    End Sub

    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
    Private Sub barAdd_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        Me.GridView1.AddNewRow()
    End Sub
    Private Sub GridView1_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        Dim dv As DAL.OBJ.ServiceDevice = GridView1.GetRow(GridView1.FocusedRowHandle)
        ' The type is set on every edit so that rows added through the grid are stored as email
        ' devices. An invalid row is not saved until a later change makes it valid.
        dv.DeviceType = NMApp.DeviceTypes.Email
        If dv.IsValid() Then
            frmPagers.lffServiceDevice.SaveDevice(dv)
        End If
    End Sub

    Private Sub barDelete_ItemClick_1(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        If CalviLio.NMConfirm.Delete() Then
            Dim dv As DAL.OBJ.ServiceDevice = GridView1.GetRow(GridView1.FocusedRowHandle)
            ' If the check refuses, its Serror text is shown and the row stays in the grid and the
            ' list.
            Dim alw = DAL.OBJ.ServiceDevice.DB.AllowDelete(dv)
            If (alw.Allow) Then
                DAL.OBJ.ServiceDevice.DB.Delete(dv)
                Me.GetList().Remove(dv)
                Me.GridView1.RefreshData()
            Else
                MsgBox(alw.Serror)
            End If

        End If
    End Sub
    Private Function GetList() As List(Of DAL.OBJ.ServiceDevice)
        Return CType(Me.ServiceDeviceBindingSource.DataSource, List(Of DAL.OBJ.ServiceDevice))
    End Function
    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Dim dv As DAL.OBJ.ServiceDevice = Me.GridView1.GetRow(e.FocusedRowHandle)
        ' A null row means nothing is focused, so delete and test are disabled, but the caption
        ' keeps the last address shown.
        Me.BarDelete.Enabled = Not dv Is Nothing
        If Not dv Is Nothing Then
            Me.barName.Caption = dv.DeviceAddress
            Me.BarSendTest.Enabled = True
        Else
            Me.BarSendTest.Enabled = False
        End If
    End Sub

    Private Sub BarSendTest_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSendTest.ItemClick
        Dim imDev As DAL.OBJ.ServiceDevice = CType(Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle), DAL.OBJ.ServiceDevice)
        Using frm As New frmDeviceTest_2019_04_13(imDev)
            frm.ShowDialog(Me)
        End Using
    End Sub
    ''' <summary>
    ''' Messages are shown by adding them to this form's list box.
    ''' </summary>
    Protected Overrides Sub ShowMessage(ByVal msg As String)
        ListBox1.Items.Add(msg)
    End Sub
End Class
