''' <summary>
''' Shows FRCamera records in a DevExpress grid and exposes the form's add and delete bar buttons
''' and its binding source through the IGridViewForm members. A private Builder, derived from the
''' generic GridViewBuilder, drives the grid. The form creates it in its constructor and asks it to
''' build lookups when the form loads. Builder fills the grid from FRCamera.DB.Withzone and supplies
''' a list of zones for the Zone_Parent column.
''' </summary>
Public Class frmFRCameras
    Implements AldaZa.Redesign.IGridViewForm
    Public Sub New()
        InitializeComponent()
        ' The builder must be created after InitializeComponent, because its constructor reads
        ' GridView1 from the form.
        _gb = New Builder(Me)
    End Sub

    Private WithEvents _gb As Builder


    Public ReadOnly Property AddBar() As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IGridViewForm.AddBar
        Get
            Return BarAdd
        End Get
    End Property

    Public ReadOnly Property BindingSource() As System.Windows.Forms.BindingSource Implements AldaZa.Redesign.IGridViewForm.BindingSource
        Get
            Return Me.FRCameraBindingSource
        End Get
    End Property


    Public ReadOnly Property DeleteBar() As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IGridViewForm.DeleteBar
        Get
            Return BarDelete
        End Get
    End Property

    Private Sub frmFRCameras_Load(sender As Object, e As EventArgs) Handles Me.Load
        _gb.LoadandbuildLookups()
        ' With the control box hidden, the form is closed through BarExit.
        Me.ControlBox = False
    End Sub

    Private Class Builder
        Inherits AldaZa.Redesign.Grid.GridViewBuilder(Of DAL.OBJ.FRCamera)
        Friend Sub New(ByVal frm As frmFRCameras)
            MyBase.New(frm, frm.GridView1, DAL.OBJ.FRCamera.DB, True)
        End Sub
        Dim prop As DAL.OBJ.FRCamera.lProp = DAL.OBJ.FRCamera.Prop

        Public ReadOnly Property frmIPOutPuts() As frmFRCameras
            Get
                Return Me._IGridForm
            End Get
        End Property

        Public Overrides Function GetListData(ByVal fieldName As String) As AldaZa.Redesign.ListData
            ' Stays Nothing for every field other than Zone_Parent, so only that column gets a
            ' list.
            Dim ld As AldaZa.Redesign.ListData = Nothing
            If fieldName = DAL.OBJ.FRCamera.Prop.Zone_Parent.ToString Then

                ld = New AldaZa.Redesign.ListData
                ld.Lst = DAL.OBJ.BPZone.DB.GetAllByName()
                ld.DisplayMember = DAL.OBJ.Zone.Prop.ZoneName.ToString
                ld.ValueMember = ""

            End If
            Return ld
        End Function
        Protected Overrides Sub OnAddnew(ByVal obj As DAL.OBJ.FRCamera)
            MyBase.OnAddnew(obj)

        End Sub
        Public Overrides Function GetDataSource(ByVal listbuider As CR.Serv.IService(Of DAL.OBJ.FRCamera)) As System.Collections.IList
            ' Rows are the Values of what Withzone returns, copied into a list. The listbuider
            ' argument is not used.
            Return DAL.OBJ.FRCamera.DB.Withzone(Of DAL.OBJ.FRCamera)().Values.ToList()
        End Function
    End Class


    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
End Class
