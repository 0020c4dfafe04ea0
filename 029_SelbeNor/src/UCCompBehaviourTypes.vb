' A user control lists CompBehaviourType records in a grid and delegates grid behaviour to a
' nested GridViewBuilder subclass bound to this control, its GridView1 and CompBehaviourType.DB.
' On Load, records are loaded by name into the binding source, and the builder's focus-change
' event is re-raised so that hosts learn which record is focused.
Imports CR.Serv
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DAL.OBJ
Imports AldaZa.Redesign
Imports AldaZa.Redesign.Grid
Imports GPI
Imports SQLLib

Public Class UCCompBehaviourTypes
    Implements IGridViewForm

    Public Event focusRowChanged(obj As CompBehaviourType, inameobj As IDisplayFieldObject)

    Public Event ExitForm()


    Private Class Builder
        Inherits GridViewBuilder(Of CompBehaviourType)

        Friend Sub New(frm As UCCompBehaviourTypes)
            ' Passes True for the build-context flag, whereas the other constructor defaults it to
            ' False.
            MyBase.new(frm, frm.GridView1, CompBehaviourType.DB, True)
        End Sub

        Public Sub New(iGridForm As IGridViewForm, gv As DevExpress.XtraGrid.Views.Grid.GridView, listbuider As IService(Of CompBehaviourType), Optional Buildcontext As Boolean = False)
            MyBase.New(iGridForm, gv, listbuider, Buildcontext)
        End Sub
    End Class

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Must follow InitializeComponent, since the builder is handed GridView1.
        _gb = New Builder(Me)
    End Sub

    Private WithEvents _gb As Builder


    Private Sub UCCompBehaviors_Load(sender As Object, e As EventArgs) Handles Me.Load

        CompBehaviourTypeBindingSource.DataSource = CompBehaviourType.DB.GetAllByName

        ' Runs only after the binding source has been filled in the step above.
        _gb.BuildgridLookups()

    End Sub

    Private Sub _gb_focusRowChanged(obj As CompBehaviourType, inameobj As IDisplayFieldObject) Handles _gb.focusRowChanged

        RaiseEvent focusRowChanged(obj, inameobj)

    End Sub

    ''' <summary>
    ''' Exposes the designer's bar buttons and binding source to any code that uses this control as
    ''' an IGridViewForm.
    ''' </summary>
    Public ReadOnly Property AddBar As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IGridViewForm.AddBar
        Get
            Return BarAdd
        End Get
    End Property

    Public ReadOnly Property DeleteBar As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IGridViewForm.DeleteBar
        Get
            Return BarDelete
        End Get
    End Property

    Public ReadOnly Property BindingSource As BindingSource Implements AldaZa.Redesign.IGridViewForm.BindingSource
        Get
            Return CompBehaviourTypeBindingSource
        End Get
    End Property
End Class
