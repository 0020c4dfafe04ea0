' Manages service devices of the mobile-device type in an editable grid. On load it applies grid
' defaults, builds column lookups through the nested builder, and binds a list of mobile devices
' read from the database. Every completed cell edit writes the focused row back to storage
' straight away if it is valid. Toolbar items act on the focused row: delete, send a test, run
' diagnostics and deallocate. The focused row also decides which of these items are enabled.
Imports AldaZa
Public Class frmMobileApps

    ''' <summary>
    ''' Changes lookup data for the NMConnection_Parent property only, listing connections that
    ''' target mobile devices and showing them by DeviceName; every other property uses the base
    ''' lookup.
    ''' </summary>
    Private Class Eb
        Inherits EditorBuilder
        Protected Overrides Function GetListData(sproperty As String) As ListData
            If sproperty = DAL.OBJ.ServiceDevice.Prop.NMConnection_Parent.ToString Then
                Return New ListData With {.Lst = DAL.OBJ.NMConnection.DB.GetByTargetType(NMApp.ConnectionTargets.MobileDevices), .DisplayMember = DAL.OBJ.NMConnection.Prop.DeviceName.ToString}
            Else
                Return MyBase.GetListData(sproperty)
            End If
        End Function
    End Class

    Private Sub frmIMDevices_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        GridEditDefaults.Inst.SetDefaults(Of DAL.OBJ.ServiceDevice)(GridView1, False)
        Dim builder As New Eb
        builder.BuildgridLookups(GridView1, DAL.OBJ.ServiceDevice.DB)
        ' This bound list is the same object GetList later returns, so removing an item from it
        ' updates the grid without a reload.
        Me.ServiceDeviceBindingSource.DataSource = DAL.OBJ.ServiceDevice.DB.GetServiceDevicesByTypewithConParent(NMApp.DeviceTypes.MobileDevices)
        Me.ControlBox = False
    End Sub
    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub barAdd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        Me.GridView1.AddNewRow()
    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' The CellValueChanged event occurs, for example, when a user finishes editing a cell (and the EditValue is pushed to the cell’s value).
        Dim a_row As DAL.OBJ.ServiceDevice

        ' The row is taken from the focused row handle, not from the event arguments.
        a_row = GridView1.GetRow(Me.GridView1.FocusedRowHandle)

        ' The type is set before validation, so a blank row added through BarAdd becomes a mobile
        ' device on its first edit.
        a_row.DeviceType = NMApp.DeviceTypes.MobileDevices
        If a_row.IsValid Then
            ' Rows that fail IsValid stay in the grid but are not written; they are saved on a
            ' later edit that makes them valid.
            frmPagers.lffServiceDevice.SaveDevice(a_row)
        End If
    End Sub

    Private Sub barDelete_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick

        If CalviLio.NMConfirm.Delete Then
            Dim a_row As DAL.OBJ.ServiceDevice = GridView1.GetRow(Me.GridView1.FocusedRowHandle)
            ' The database layer decides whether deletion is allowed; on refusal its Serror text
            ' is shown and the row is left untouched.
            Dim allow As DORMERIX.Utilities.AllowDBDelete = DAL.OBJ.ServiceDevice.DB.AllowDelete(a_row)
            If allow.Allow Then
                DAL.OBJ.ServiceDevice.DB.Delete(a_row)
                GetList.Remove(a_row)
                Me.GridView1.RefreshData()
            Else
                MsgBox(allow.Serror)
            End If
        End If

    End Sub
    Private Function GetList() As List(Of DAL.OBJ.ServiceDevice)
        ' Relies on the data source being a List(Of ServiceDevice), as set in Load and
        ' BarDiagnose; the conversion is implicit.
        Return Me.ServiceDeviceBindingSource.DataSource
    End Function

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Dim a_row As DAL.OBJ.ServiceDevice = GridView1.GetRow(e.FocusedRowHandle)
        ' Delete needs only a focused row, while Deallocate also needs IsAllocated to be true.
        Me.BarDelete.Enabled = Not a_row Is Nothing
        If Not a_row Is Nothing Then
            Me.barName.Caption = a_row.DeviceAddress
            BarSendTest.Enabled = True
            If a_row.IsAllocated Then
                BarDeallocate.Enabled = True
            Else
                BarDeallocate.Enabled = False
            End If
        Else
            BarDeallocate.Enabled = False
            BarSendTest.Enabled = False
        End If

    End Sub

    Private Sub bartestDect_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSendTest.ItemClick
        Dim a_row As DAL.OBJ.ServiceDevice = GridView1.GetRow(Me.GridView1.FocusedRowHandle)
        Dim m As New frmDeviceTest_2019_04_13(a_row)
        m.ShowDialog(Me)
        m.Dispose()
    End Sub

    Private Sub BarDiagnose_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDiagnose.ItemClick
        Dim a_row As DAL.OBJ.ServiceDevice = GridView1.GetRow(Me.GridView1.FocusedRowHandle)
        ' Without a focused row, the diagnostics form receives Nothing for both the device and its
        ' parent connection.
        Dim frmw = New frmMobileAppDiagnostics(a_row, If(a_row Is Nothing, Nothing, a_row.NMConnection_Parent)) With {.StartPosition = FormStartPosition.CenterParent}
        frmw.ShowDialog(Me)
        frmw.Dispose()
        ' The whole list is reloaded after the dialog closes, which replaces the list object that
        ' GetList returns.
        Me.ServiceDeviceBindingSource.DataSource = DAL.OBJ.ServiceDevice.DB.GetServiceDevicesByTypewithConParent(NMApp.DeviceTypes.MobileDevices)
        Me.GridView1.RefreshData()

    End Sub
    Private Sub GridControl1_Click(sender As Object, e As EventArgs) Handles GridControl1.Click

    End Sub

    Private Sub BarDeallocate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDeallocate.ItemClick
        Dim a_row As DAL.OBJ.ServiceDevice = GridView1.GetRow(Me.GridView1.FocusedRowHandle)

        If Not a_row Is Nothing Then
            ' Deallocation is refused while a user parent is attached to the device.
            If a_row.NMUser_Parent Is Nothing Then
                Dim r = MsgBox("Ensure this device number is not being used. Are you sure you wish to deallocate ?", MsgBoxStyle.YesNo)
                If r = MsgBoxResult.Yes Then
                    Dim prop = DAL.OBJ.ServiceDevice.Prop
                    ' DeviceNumber becomes 0 and the three identifiers become empty strings; only
                    ' these four properties are passed to SaveObjectwithProps, so no other pending
                    ' edits are saved.
                    a_row.DeviceNumber = 0
                    a_row.AppUserId = ""
                    a_row.IPAddress = ""
                    a_row.AppDeviceToken = ""
                    DAL.OBJ.ServiceDevice.DB.SaveObjectwithProps(a_row, prop.DeviceNumber, prop.IPAddress, prop.AppUserId, prop.AppDeviceToken)
                    Me.GridView1.RefreshData()
                End If

            Else
                MsgBox("A current user is logged on. He must be logged off before you can deregister him/her")
            End If
        End If

    End Sub
End Class
