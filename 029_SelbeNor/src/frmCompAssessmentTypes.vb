' Shows competency assessment types in a grid, with add, delete and exit bar buttons. The form
' implements IGridViewForm so that a nested GridViewBuilder subclass can reach its add and delete
' buttons and its binding source. The builder is created in the constructor. On load the binding
' source is filled with the types sorted by name, and then the builder sets up the grid lookups.
Imports DevExpress.XtraBars
Imports AldaZa.Redesign
Imports AldaZa.Redesign.Grid
Public Class frmCompAssessmentTypes
    Implements IGridViewForm

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _gb = New Builder(Me)

    End Sub

#Region "grid Builder"

    Private Class Builder : Inherits GridViewBuilder(Of DAL.OBJ.CompAssesmentType)

        Friend Sub New(ByVal frm As frmCompAssessmentTypes)

            ' Uses the shared CompAssesmentType.DB service as the list source and passes True for
            ' the build-context flag, where the other constructor defaults it to False.
            MyBase.New(frm, frm.GridView1, DAL.OBJ.CompAssesmentType.DB, True)

        End Sub
        Public Sub New(ByVal iGridForm As AldaZa.Redesign.IGridViewForm, ByVal gv As DevExpress.XtraGrid.Views.Grid.GridView, ByVal listbuider As CR.Serv.IService(Of DAL.OBJ.CompAssesmentType), Optional ByVal Buildcontext As Boolean = False)
            MyBase.New(iGridForm, gv, listbuider, Buildcontext)
        End Sub
    End Class

    Private WithEvents _gb As Builder

#End Region

    Public ReadOnly Property AddBar As BarButtonItem Implements IGridViewForm.AddBar
        Get
            Return BarAdd
        End Get
    End Property

    Public ReadOnly Property DeleteBar As BarButtonItem Implements IGridViewForm.DeleteBar
        Get
            Return BarDelete
        End Get
    End Property

    Public ReadOnly Property BindingSource As BindingSource Implements IGridViewForm.BindingSource
        Get
            Return CompAssesmentTypeBindingSource
        End Get
    End Property

    Private Sub frmCompAssessmentTypes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The data source is set before BuildgridLookups, so the grid is already bound when the
        ' lookups are built.
        CompAssesmentTypeBindingSource.DataSource = DAL.OBJ.CompAssesmentType.DB.GetAllByName
        _gb.BuildgridLookups()
        Me.ControlBox = False
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarExit.ItemClick
        Close()
    End Sub

End Class
