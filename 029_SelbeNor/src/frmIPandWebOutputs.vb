' Edits the ServiceDevice records of one device type in a DevExpress grid. The devtype setter
' stores the type and sets the caption. On load, the form binds the devices of that type and
' builds the grid lookups. The nested Builder stamps that type on each new row and limits the
' parent-connection lookup to connections that target the same type, so devtype must be set before
' the form loads.
Imports AldaZa.Redesign.Grid
Imports AldaZa.Redesign
Imports NMApp
Imports DAL.OBJ

Public Class frmIPandWebOutputs
    Implements IGridViewForm
    Private WithEvents _gb As Builder
    ''' <summary>
    ''' Used when devtype is never assigned before Load runs.
    ''' </summary>
    Private _devtype As DeviceTypes = DeviceTypes.WEB_API  'initialize

    Public Sub New()
        InitializeComponent()
        _gb = New Builder(Me)
    End Sub

    ''' <summary>
    ''' Example: WEB_API gives the caption "Edit WEB API Device".
    ''' </summary>
    Public WriteOnly Property devtype() As DeviceTypes
        Set(ByVal value As DeviceTypes)
            _devtype = value
            Me.Text = "Edit " & _devtype.ToString.Replace("_", " ") & " Device"
        End Set
    End Property
    Private Class Builder : Inherits GridViewBuilder(Of ServiceDevice)
        Private prop As ServiceDevice.XProp = ServiceDevice.Prop 'use prop to avoid writing the whole ServiceDevice each time ex. ServiceDevice.Prop.DeviceName = ServiceDevice.DeviceName

        Friend Sub New(frm As frmIPandWebOutputs)
            ' The form's GridView1 and ServiceDevice.DB are the grid and data service, and True is
            ' passed as Buildcontext.
            MyBase.New(frm, frm.GridView1, ServiceDevice.DB, True)
        End Sub
        Public ReadOnly Property frmIPOutPuts() As frmIPandWebOutputs
            Get
                ' Casts the stored grid form back to this form so the nested class can read its
                ' private _devtype.
                Return CType(Me._IGridForm, frmIPandWebOutputs)
            End Get
        End Property

        Sub New(iGridForm As IGridViewForm, gv As DevExpress.XtraGrid.Views.Grid.GridView, listbuider As CR.Serv.IService(Of ServiceDevice), Optional Buildcontext As Boolean = False)
            MyBase.New(iGridForm, gv, listbuider, Buildcontext)
        End Sub
        Protected Overrides Sub OnAddnew(obj As ServiceDevice)
            ' Sets the type before base handling, so new rows match the type filter used at load.
            obj.DeviceType = frmIPOutPuts._devtype
            MyBase.OnAddnew(obj)
        End Sub

        Public Overrides Function GetListData(fieldName As String) As ListData
            ' Only the parent-connection column gets a custom list, and every other field falls
            ' through to the base.
            If fieldName = prop.NMConnection_Parent.ToString Then
                Dim nmconnections = NMConnection.DB.GetByTargetType(frmIPOutPuts._devtype)
                Return New ListData With {
                    .DisplayMember = NMConnection.Prop.DeviceName.ToString,
                    .Lst = nmconnections
                                                 }
            Else
                Return MyBase.GetListData(fieldName)
            End If
        End Function
    End Class

    Private Sub frmCompAssessmentTypes_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The rows are bound before the lookups are built.
        Me.ServiceDeviceBindingSource.DataSource = ServiceDevice.DB.GetDevicesByTypeConparent(_devtype) '5/3/2018 changed from NMConnection.Db.GetByComProtocall
        Me._gb.BuildgridLookups()
        'prevents user from closing the form.
        Me.ControlBox = False
    End Sub

    Private Sub BarExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    ''' <summary>
    ''' These properties hand the add and delete buttons and the binding source to the builder
    ''' through IGridViewForm.
    ''' </summary>
    Public ReadOnly Property AddBar As DevExpress.XtraBars.BarButtonItem Implements IGridViewForm.AddBar
        Get
            Return Me.BarAdd
        End Get
    End Property

    Public ReadOnly Property DeleteBar As DevExpress.XtraBars.BarButtonItem Implements IGridViewForm.DeleteBar
        Get
            Return Me.BarDelete
        End Get
    End Property

    Public ReadOnly Property BindingSource As BindingSource Implements IGridViewForm.BindingSource
        Get
            Return Me.ServiceDeviceBindingSource
        End Get
    End Property
End Class
