' Shows CompBehaviour records in a grid user control, handing GridView1, the binding source and
' the Add and Delete bar buttons to a nested GridViewBuilder through the IGridViewForm properties.
' On load the grid is bound to the Getall list and lookups are built. SetParent narrows the grid
' to one CompBehaviourType and stores it so rows added later get that parent. The exit button only
' raises ExitForm.
Imports AldaZa.Redesign
Imports CR.Serv
Imports DAL.OBJ
Imports AldaZa.Redesign.Grid
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports GPI

Public Class UCBehaviours
    Implements IGridViewForm

    Private WithEvents _gb As Builder

    Private Class Builder
        Inherits GridViewBuilder(Of CompBehaviour)

        ''' <summary>
        ''' Stays Nothing until Setparent is called, so rows added before then get no parent type.
        ''' </summary>
        Private _parentobj As CompBehaviourType
        Friend Sub New(ByVal frm As UCBehaviours)
            MyBase.New(frm, frm.GridView1, _
                        CompBehaviour.DB, True)
        End Sub
        Friend Sub Setparent(ByVal CompBehaviourType As CompBehaviourType)
            Me._parentobj = CompBehaviourType
        End Sub

        Public Sub New(ByVal iGridForm As IGridViewForm, gv As DevExpress.XtraGrid.Views.Grid.GridView, ByVal listbuider As IService(Of CompBehaviour), Optional ByVal Buildcontext As Boolean = False)
            MyBase.New(iGridForm, gv, listbuider, Buildcontext)
        End Sub
        ''' <summary>
        ''' Runs for each row created through the grid, attaching it to the stored parent type.
        ''' </summary>
        Protected Overrides Sub OnAddnew(ByVal obj As CompBehaviour)
            obj.CompBehaviourType_Parent = Me._parentobj
        End Sub
    End Class
    Public ReadOnly Property AddBar() As DevExpress.XtraBars.BarButtonItem Implements IGridViewForm.AddBar
        Get
            Return Me.BarAdd
        End Get
    End Property

    Public ReadOnly Property DeleteBar() As DevExpress.XtraBars.BarButtonItem Implements IGridViewForm.DeleteBar
        Get
            Return Me.BarDelete
        End Get
    End Property

    Public ReadOnly Property BindingSource() As BindingSource Implements IGridViewForm.BindingSource
        Get
            Return Me.CompBehaviourBindingSource
        End Get
    End Property
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' Must follow InitializeComponent, because the builder takes GridView1 from this form.
        _gb = New Builder(Me)
    End Sub
    Public Sub SetParent(ByVal bhtype As CompBehaviourType)
        _gb.Setparent(bhtype)
        ' Load also sets DataSource, to Getall, so a SetParent call made before Load is replaced
        ' by the full list.
        Me.CompBehaviourBindingSource.DataSource = CompBehaviour.DB.fromParent(bhtype)
        Me.GridView1.RefreshData()
    End Sub
    Private Sub UCCompBehaviors_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CompBehaviourBindingSource.DataSource = CompBehaviour.DB.Getall
        Me._gb.BuildgridLookups()

    End Sub
    Private Sub _gb_focusRowChanged(ByVal obj As CompBehaviour, ByVal inameobj As IDisplayFieldObject) Handles _gb.focusRowChanged
    End Sub

#Region " handle events "
    Public Event ExitForm()
    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        RaiseEvent ExitForm()
    End Sub

#End Region

End Class
