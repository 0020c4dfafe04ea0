''' <summary>
''' Shows, in a grid, the Definition records whose parent is the CMCancel passed to the constructor,
''' and lets the user edit them. The form exposes its grid view, binding source, add and delete
''' buttons and itself through IGridForm so that the nested Fgh helper can drive them. On Load an
''' Fgh is built and loaded. It fetches the rows for the stored CMCancel and sets that same parent
''' on each new row, so the constructor must store the CMCancel before Load runs.
''' </summary>
Public Class frmDefinitionsFromCancel : Implements AldaZa.GridForm.IGridForm

    Private _FormgridH As AldaZa.GridForm.FormGridH(Of DAL.OBJ.Definition)
    Private Class Fgh : Inherits AldaZa.GridForm.FormGridH(Of DAL.OBJ.Definition)
        Public Property Currentzone As DAL.OBJ.Zone
        Private ReadOnly Property frmTr() As frmDefinitions
            Get
                Return _frm
            End Get
        End Property
        Sub New(ByVal frm As frmDefinitionsFromCancel)
            MyBase.New(frm, DAL.OBJ.Definition.DB, Nothing, False)
            _eb = New eb(Me)
        End Sub
        Public ReadOnly Property fm As frmDefinitionsFromCancel
            Get
                Return _frm
            End Get
        End Property

        Private ReadOnly Property frmlb() As frmDefinitionsFromCancel
            Get
                Return _frm
            End Get
        End Property

        Protected Overrides Function GetDataSource() As System.Collections.Generic.IList(Of DAL.OBJ.Definition)
            ' Reads the outer form's private _cmc, which is reachable because Fgh is nested inside
            ' the form. Whatever value it holds, including Nothing, is handed straight to
            ' ZGetFromCancelParent.
            Return DAL.OBJ.Definition.DB.ZGetFromCancelParent(fm._cmc)
        End Function
        Protected Overrides Sub OnAddnew(obj As DAL.OBJ.Definition)
            ' Links the new row to the CMCancel the grid was filtered by before the base handling
            ' runs, so the added row belongs to the list being shown.
            obj.CMCancel_Parent = fm._cmc
            MyBase.OnAddnew(obj)

        End Sub
        Private Class eb : Inherits AldaZa.EditorBuilder
            Private _parent As Fgh
            Public Sub New(ByVal PARENT As Fgh)
                _parent = PARENT
            End Sub
        End Class
      
    End Class

    Private _cmc As DAL.OBJ.CMCancel
    Public Sub New(cmc As DAL.OBJ.CMCancel)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _cmc = cmc

    End Sub
    Public ReadOnly Property DeleteButton() As DevExpress.XtraBars.BarButtonItem Implements AldaZa.GridForm.IGridForm.DeleteButton
        Get
            Return BarDelete
        End Get
    End Property
    Public ReadOnly Property AddButton() As DevExpress.XtraBars.BarButtonItem Implements AldaZa.GridForm.IGridForm.AddButton
        Get
            Return BarAdd
        End Get
    End Property

    Public ReadOnly Property GridView() As DevExpress.XtraGrid.Views.Grid.GridView Implements AldaZa.GridForm.IGridForm.GridView
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property BindingSource() As System.Windows.Forms.BindingSource Implements AldaZa.GridForm.IGridForm.BindingSource
        Get
            Return DefinitionBindingSource
        End Get
    End Property

    Public ReadOnly Property Form() As System.Windows.Forms.Form Implements AldaZa.GridForm.IGridForm.Form
        Get
            Return Me
        End Get
    End Property

    Private Sub frmDefinitions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Built here rather than in the constructor, so _cmc is already set when Load asks for the
        ' data source.
        _FormgridH = New Fgh(Me)
        _FormgridH.Load()
        ' Removes the title-bar close, minimize and maximize buttons from the form.
        Me.ControlBox = False
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
   
    Private Sub BarAdd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick

    End Sub
End Class
