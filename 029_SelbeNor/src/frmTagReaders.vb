''' <summary>
''' Lists tag readers in a grid driven by a generic grid helper, which reaches the form's add and
''' delete buttons, grid view, binding source and the form itself through the IGridForm properties.
''' On load a nested helper subclass is created that loads the readers from the TagReader DB and
''' handles Add by opening the edit dialog empty. Edit opens the same dialog with the focused row.
''' After either dialog closes the grid data is reloaded.
''' </summary>
Public Class frmTagReaders
    Implements AldaZa.GridForm.IGridForm
    Private _FormgridH As AldaZa.GridForm.FormGridH(Of DAL.OBJ.TagReader)

    Public ReadOnly Property DeleteButton As DevExpress.XtraBars.BarButtonItem Implements AldaZa.GridForm.IGridForm.DeleteButton
        Get
            Return barDelete
        End Get
    End Property

    Public ReadOnly Property AddButton As DevExpress.XtraBars.BarButtonItem Implements AldaZa.GridForm.IGridForm.AddButton
        Get
            Return BarAdd
        End Get
    End Property

    Public ReadOnly Property GridView As DevExpress.XtraGrid.Views.Grid.GridView Implements AldaZa.GridForm.IGridForm.GridView
        Get
            Return Me.GridView1
        End Get
    End Property

    Public ReadOnly Property BindingSource As System.Windows.Forms.BindingSource Implements AldaZa.GridForm.IGridForm.BindingSource
        Get
            Return TagReaderBindingSource
        End Get
    End Property
    Public Sub New(nmcon As DAL.OBJ.NMConnection)

        InitializeComponent()

        ' Serial tag reader sockets have no network endpoint, so the IP address and remote port
        ' columns are shown only for other socket types; both branches set visibility explicitly.
        If nmcon.TagReaderSocketTypes = NMApp.Devices.Tags.TagSocketType.Serial Then
            colIpAddress.Visible = False
            colRemotePort.Visible = False
        Else
            colIpAddress.Visible = True
            colRemotePort.Visible = True
        End If
    End Sub

    Public ReadOnly Property Form As Form Implements AldaZa.GridForm.IGridForm.Form
        Get
            Return Me
        End Get
    End Property

    Private Sub frmTagReaders_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The helper is created only here, after InitializeComponent, so the edit handler's
        ' refresh call depends on Load having run.
        _FormgridH = New Fgh(Me)
        _FormgridH.Load()
        ControlBox = False
    End Sub
    Private Class Fgh
        Inherits AldaZa.GridForm.FormGridH(Of DAL.OBJ.TagReader)


        Public Property Currentzone As DAL.OBJ.Zone

        Private ReadOnly Property frmTr As frmTagReaders
            Get
                Return CType(_frm, frmTagReaders)
            End Get
        End Property


        Public Sub New(ByVal frm As frmTagReaders)
            MyBase.New(frm, DAL.OBJ.TagReader.DB, Nothing, False)
            _eb = New eb(Me)
        End Sub


        Private ReadOnly Property frmlb As frmTagReaders
            Get
                Return CType(_frm, frmTagReaders)
            End Get
        End Property


        Protected Overrides Function GetDataSource() As System.Collections.Generic.IList(Of DAL.OBJ.TagReader)
            ' Rows come from the zone sequences and zones query rather than a plain list of
            ' readers.
            Return DAL.OBJ.TagReader.DB.GetZoneSequencesandZones()

        End Function

        Protected Overrides Sub AddButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

            ' Passing Nothing opens the dialog for a new reader rather than an existing one.
            Dim fTagEdit As New frmTagEdit(Nothing)

            fTagEdit.ShowDialog()
            fTagEdit.Dispose()
            ' The dialog is modal, so the refresh runs after it closes and shows any saved change.
            GetDataSourceRefresh()
        End Sub


        Private Class eb
            Inherits AldaZa.EditorBuilder
            Private _parent As Fgh

            Public Sub New(ByVal PARENT As Fgh)
                _parent = PARENT
            End Sub

        End Class
    End Class

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEdit.ItemClick

        ' If no data row is focused, the cast yields Nothing and the If below skips the dialog.
        Dim trcd = CType(GridView1.GetRow(GridView1.FocusedRowHandle), DAL.OBJ.TagReader)



        If IsNothing(trcd) = False Then

            Dim fTagEdit As New frmTagEdit(trcd)
            fTagEdit.ShowDialog()
            fTagEdit.Dispose()
            _FormgridH.GetDataSourceRefresh()
        End If


    End Sub


End Class
