' Lists the pager service devices in a grid and lets the user add, edit, delete and test them. The
' form implements IListFormBase so a shared list-form helper can drive it through the binding
' source, grid view, service and toolbar buttons. The nested helper class handles saving: it
' stamps each record as a pager, then writes either the whole new record or a fixed set of columns
' for an existing one. UpdateButtons ties toolbar state to the selected row. The test and
' configuration buttons open modal dialogs for the focused grid row.
Imports CalviLio
Imports DAL.OBJ
Imports SQLLib
Imports DevExpress.XtraBars

Public Class frmPagers
    Implements IListFormBase(Of ServiceDevice)
    Public Sub New()
        ' This call is required by the designer.'
        MyBase.New()
        InitializeComponent()
        ' VB runs field initializers after MyBase.New, so lfb already exists here and can be
        ' linked back to this form.
        lfb.ListForm = Me
        BarSendTest.Enabled = False ' 11/27/2017 - disable the send test button until an item is selected...'
        ' Add any initialization after the InitializeComponent() call.'

    End Sub

    Dim lfb As New lffServiceDevice

    Public Class lffServiceDevice
        Inherits CalviLio.ListFormFuncBase(Of ServiceDevice)

        Public Sub New()
            ' Constructor Override Sub'
        End Sub
        Public Overrides Sub BeforeSave(editobject As ServiceDevice)
            ' Forcing the pager type keeps saved records inside the GetDatasource filter, so they
            ' stay in this list after reload.
            editobject.DeviceType = NMApp.DeviceTypes.Pager
            MyBase.BeforeSave(editobject)
        End Sub

        Protected Overrides Sub SaveObject(obj As ServiceDevice)
            SaveDevice(obj)
        End Sub
        ''' <summary>
        ''' Shared, so other code can save a device without a list helper instance.
        ''' </summary>
        Public Shared Sub SaveDevice(obj As ServiceDevice)
            Dim xp As ServiceDevice.XProp = ServiceDevice.Prop
            ' A new record is saved in full with no parent user, while an existing one writes only
            ' the named properties.
            If obj.IsNew Then
                obj.NMUser_Parent = Nothing
                ServiceDevice.DB.SaveObject(obj)
            Else
                ' Only these five properties are written for an existing device, so edits to any
                ' other property of the object are not persisted here.
                ServiceDevice.DB.SaveObjectprops(obj, {xp.DeviceAddress.ToString, xp.DeviceName.ToString, xp.NMConnection_Parent.ToString, xp.TAGID.ToString, xp.IgnoreOnlineStatus.ToString}, "")
            End If
        End Sub

    End Class

#Region " CRUD "
#End Region

#Region "IListFormBase"
    Public ReadOnly Property BS As BindingSource Implements IListFormBase(Of ServiceDevice).BS
        Get
            Return ServiceDeviceBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of ServiceDevice).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form As Form Implements IListFormBase(Of ServiceDevice).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As IList Implements IListFormBase(Of ServiceDevice).GetDatasource
        ' Loads only devices whose type is pager, the same type BeforeSave assigns.
        Return ServiceDevice.DB.GetServiceDevicesByType(NMApp.DeviceTypes.Pager)
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of ServiceDevice).GV
        Get
            Return gvDevice
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of ServiceDevice) Implements IListFormBase(Of ServiceDevice).ISERV
        Get
            Return ServiceDevice.DB
        End Get
    End Property

    ''' <summary>
    ''' With no selected object, the Delete button keeps whatever state it had before.
    ''' </summary>
    Public Sub UpdateButtons(editobject As ServiceDevice, benable As Boolean) Implements IListFormBase(Of ServiceDevice).UpdateButtons
        If editobject IsNot Nothing Then
            barName.Caption = editobject.DeviceName
            ' A device with a non-empty Username cannot be deleted from here; for example, a
            ' Username of "ops" disables Delete.
            If editobject.Username = "" Then
                BarDelete.Enabled = True
            Else
                BarDelete.Enabled = False
            End If
            BarSendTest.Enabled = True
        Else
            BarSendTest.Enabled = False
            barName.Caption = ""
        End If
    End Sub

    Private ReadOnly Property BarAddB As BarButtonItem Implements IListFormBase(Of ServiceDevice).BarAdd
        Get
            Return BarAdd
        End Get
    End Property

    Private ReadOnly Property BarDeleteB As BarButtonItem Implements IListFormBase(Of ServiceDevice).BarDelete
        Get
            Return BarDelete
        End Get
    End Property

#End Region

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmPagers_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmServiceDevices_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Pagers"
        Me.ControlBox = False
    End Sub

    Private Sub BarSendTest_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSendTest.ItemClick
        ' The focused row is read at click time; Send Test is enabled only once UpdateButtons has
        ' seen a selected object.
        Dim device As ServiceDevice = gvDevice.GetRow(gvDevice.FocusedRowHandle)
        Dim dt As New frmDeviceTest_2019_04_13(device)
        dt.ShowDialog(Me)
        ' ShowDialog does not dispose the form it shows, so the dialog is disposed once it closes.
        dt.Dispose()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDeleteMessages.ItemClick
        Dim device As ServiceDevice = gvDevice.GetRow(gvDevice.FocusedRowHandle)
        Dim dt As New frmPagerConfig(device, frmPagerConfig.ConfigType.Delete_Messages)
        dt.ShowDialog(Me)
    End Sub

    Private Sub BarUpdatePGDate_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarUpdatePGDate.ItemClick
        Dim device As ServiceDevice = gvDevice.GetRow(gvDevice.FocusedRowHandle)
        Dim dt As New frmPagerConfig(device, frmPagerConfig.ConfigType.Update_To_Server_Time)
        dt.ShowDialog(Me)

    End Sub


End Class
