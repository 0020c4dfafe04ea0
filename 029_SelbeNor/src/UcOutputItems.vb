' Shows IPOutputItem records in a DevExpress grid bound through IPOutputItemBindingSource, with a
' nested GridViewBuilder wiring the grid, add bar and delete bar via the IGridViewForm members.
' SetParent narrows the list to one NMConnection and hands that connection to the builder, so rows
' added later are attached to it. On Load the control fills its list unless SetParent already ran,
' then builds the grid lookups.
Imports AldaZa.Redesign.Grid
Imports AldaZa.Redesign

Public Class UcOutputItems
    Implements IGridViewForm

    Public Event ExitForm()

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _gb = New Builder(Me)

    End Sub
    Public ReadOnly Property AddBar() As DevExpress.XtraBars.BarButtonItem Implements IGridViewForm.AddBar
        Get
            Return BarAdd
        End Get
    End Property


    Public ReadOnly Property DeleteBar() As DevExpress.XtraBars.BarButtonItem Implements IGridViewForm.DeleteBar
        Get
            Return BarDelete
        End Get
    End Property


    Public ReadOnly Property BindingSource() As BindingSource Implements IGridViewForm.BindingSource
        Get
            Return Me.IPOutputItemBindingSource
        End Get
    End Property

    Dim WithEvents _gb As Builder


    ''' <summary>
    ''' Set only by SetParent and read in Load to decide whether to replace the data source.
    ''' </summary>
    Private _parentSet As Boolean

    Public Sub SetParent(NMConnection As DAL.OBJ.NMConnection)
        _parentSet = True
        ' Stored before any row is added so OnAddnew can attach new rows to this connection.
        _gb.Setparent(NMConnection)
        Me.IPOutputItemBindingSource.DataSource = DAL.OBJ.IPOutputItem.DB.ByIndex(NMConnection)
        GridView1.RefreshData()
    End Sub


    Private Class Builder
        Inherits GridViewBuilder(Of DAL.OBJ.IPOutputItem)
        Private _parentobj As DAL.OBJ.NMConnection

        Friend Sub New(frm As UcOutputItems)
            ' Passes True as the optional Buildcontext argument of the base builder.
            MyBase.New(frm, frm.GridView1, DAL.OBJ.IPOutputItem.DB, True)

        End Sub
        Friend Sub Setparent(Nmconnection As DAL.OBJ.NMConnection)
            _parentobj = Nmconnection

        End Sub

        Public Sub New(iGridForm As IGridViewForm, gv As DevExpress.XtraGrid.Views.Grid.GridView, listbuider As CR.Serv.IService(Of DAL.OBJ.IPOutputItem), Optional Buildcontext As Boolean = False)
            MyBase.New(iGridForm, gv, listbuider, Buildcontext)
        End Sub


        Protected Overrides Sub OnAddnew(obj As DAL.OBJ.IPOutputItem)

            ' If SetParent was never called, _parentobj is still Nothing, so new rows get no
            ' parent connection.
            obj.NMConnection_Parent = _parentobj

        End Sub


    End Class


    ''' <summary>
    ''' Load lists every item only when no SetParent was made before Load; otherwise the
    ''' connection's list is kept.
    ''' </summary>
    Private Sub UcOutputItems_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not _parentSet Then
            Me.IPOutputItemBindingSource.DataSource = DAL.OBJ.IPOutputItem.DB.Getall
        End If
        ' Runs whichever data source was chosen above.
        _gb.BuildgridLookups()
    End Sub

    Private Sub _gb_focusRowChanged(obj As DAL.OBJ.IPOutputItem, inameobj As GPI.IDisplayFieldObject) Handles _gb.focusRowChanged

    End Sub
End Class
