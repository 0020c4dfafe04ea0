''' <summary>
''' Lists phone-type service devices in a grid and lets the user add, edit, delete and test them.
''' The form provides the data (GetAllDectDevices), the binding source, the grid and the toolbar
''' buttons. The nested lffServiceDevice helper drives editing, and the constructor links it to the
''' form. New and saved records are always forced to the Phone device type, and saving reuses the
''' save routine in frmPagers. Toolbar state follows the focused row.
''' </summary>
Public Class frmDectExtensions
    Implements CalviLio.IListFormBase(Of DAL.OBJ.ServiceDevice)
    Private Class lffServiceDevice
        Inherits CalviLio.ListFormFuncBase(Of DAL.OBJ.ServiceDevice)


        ''' <summary>
        ''' Every newly added record starts as Phone type before it is edited.
        ''' </summary>
        Protected Overrides Sub onAddObject(ByVal OBJ As DAL.OBJ.ServiceDevice)
            OBJ.DeviceType = NMApp.DeviceTypes.Phone
        End Sub

        Protected Overrides Sub OnAddClick()
            MyBase.OnAddClick()

        End Sub
        ''' <summary>
        ''' The type is set again before the base save step, so a record whose type was changed
        ''' during editing is still stored as Phone.
        ''' </summary>
        Public Overrides Sub BeforeSave(ByVal editobject As DAL.OBJ.ServiceDevice)
            editobject.DeviceType = NMApp.DeviceTypes.Phone
            MyBase.BeforeSave(editobject)
        End Sub


        Protected Overrides Function getEditorBuilder() As AldaZa.EditorBuilder
            Return New EB
        End Function

        ''' <summary>
        ''' When IsValid is False the record is not persisted and no message is raised here; valid
        ''' records go through the save routine shared with frmPagers.
        ''' </summary>
        Protected Overrides Sub SaveObject(ByVal obj As DAL.OBJ.ServiceDevice)
            If obj.IsValid Then


                frmPagers.lffServiceDevice.SaveDevice(obj)
            End If
        End Sub

        Private Class EB
            Inherits AldaZa.EditorBuilder

            ''' <summary>
            ''' Supplies the choice list for an editor field: only NMConnection_Parent gets a list,
            ''' limited to SMS-target connections, and any other property returns Nothing.
            ''' </summary>
            Public Overrides Function GetListofIname(ByVal sproperty As String) As System.Collections.IList
                Dim li As System.Collections.IList = Nothing
                If sproperty = DAL.OBJ.ServiceDevice.Prop.NMConnection_Parent.ToString Then
                    li = DAL.OBJ.NMConnection.DB.GetNMConnections(NMApp.ConnectionTargets.SMS)
                End If

                Return li
            End Function

        End Class

    End Class
    ''' <summary>
    ''' One helper instance per form, created with the form and linked to it in the constructor.
    ''' </summary>
    Dim lfb As New lffServiceDevice


    Sub New()
        InitializeComponent()
        ' This is assigned after InitializeComponent, so the binding source and grid that the form
        ' exposes to the helper already exist.
        lfb.ListForm = Me
    End Sub
    Public ReadOnly Property BS As System.Windows.Forms.BindingSource Implements CalviLio.IListFormFunction(Of DAL.OBJ.ServiceDevice).BS
        Get
            Return Me.ServiceDeviceBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements CalviLio.IListFormFunction(Of DAL.OBJ.ServiceDevice).EditOnCellChange
        Get
            Return True
        End Get
    End Property


    Public ReadOnly Property form As System.Windows.Forms.Form Implements CalviLio.IListFormFunction(Of DAL.OBJ.ServiceDevice).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As System.Collections.IList Implements CalviLio.IListFormFunction(Of DAL.OBJ.ServiceDevice).GetDatasource
        Return DAL.OBJ.ServiceDevice.DB.GetAllDectDevices()
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements CalviLio.IListFormFunction(Of DAL.OBJ.ServiceDevice).GV
        Get
            Return Me.GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.ServiceDevice) Implements CalviLio.IListFormFunction(Of DAL.OBJ.ServiceDevice).ISERV
        Get
            Return DAL.OBJ.ServiceDevice.DB
        End Get
    End Property

    ''' <summary>
    ''' Delete is allowed only for devices whose Username equals "", which in VB also matches
    ''' Nothing. For example, a device with Username "abc" keeps Delete disabled.
    ''' </summary>
    Public Sub UpdateButtons(ByVal editobject As DAL.OBJ.ServiceDevice, ByVal benable As Boolean) Implements CalviLio.IListFormFunction(Of DAL.OBJ.ServiceDevice).UpdateButtons

        If Not editobject Is Nothing Then
            Me.barName.Caption = editobject.DeviceName

            If editobject.Username = "" Then
                Me.BarDelete.Enabled = True
            Else
                Me.BarDelete.Enabled = False
            End If

            Me.barSendTest.Enabled = True
        Else
            Me.barSendTest.Enabled = False
            Me.barName.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' These private members expose the designer's buttons through the interface without widening
    ''' the form's public surface.
    ''' </summary>
    Private ReadOnly Property BarAdd1() As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.ServiceDevice).BarAdd
        Get
            Return Me.BarAdd
        End Get
    End Property

    Private ReadOnly Property BarDelete1() As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.ServiceDevice).BarDelete
        Get
            Return Me.BarDelete
        End Get
    End Property
    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmServiceDevices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Dect Extensions"
        ' Removes the title-bar buttons, leaving BarExit as the on-form way to close.
        Me.ControlBox = False

    End Sub

    Private Sub bartestDect_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSendTest.ItemClick

        ' Takes the focused row; the test button is enabled only while UpdateButtons has a
        ' non-null record.
        Dim obj As DAL.OBJ.ServiceDevice = GV.GetRow(GV.FocusedRowHandle)


        ' The dialog is modal and is disposed when it closes.
        Using frm As New frmDeviceTest_2019_04_13(obj)
            frm.ShowDialog(Me)
        End Using
    End Sub
End Class
