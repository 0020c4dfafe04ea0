' Shows manual activation records in a grid and gives the nested FormGridH helper access to the
' form's buttons, grid view, binding source and the form itself through IGridForm. On load,
' dispatch events fill a lookup drop-down, all activations fill the main binding source, and then
' the helper's Load runs.
Imports AldaZa
Imports SQLLib.Serv
Imports DevExpress.XtraBars

Public Class frmManualActivation
    Implements GridForm.IGridForm

    Sub New()
        MyBase.New()
        InitializeComponent()
        ' Created after InitializeComponent, so the controls this form returns through IGridForm
        ' already exist when the helper receives it.
        lfb = New lffManualactivate(Me)
    End Sub


    Private Class lffManualactivate
        Inherits AldaZa.GridForm.FormGridH(Of DAL.OBJ.ManualActivate)
        Public Sub New(ByVal frm As frmManualActivation)
            MyBase.New(frm, DAL.OBJ.ManualActivate.DB)
        End Sub
    End Class
    Dim lfb As lffManualactivate

    Private Sub frmManualactivates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim data = DAL.OBJ.NotifyEvent.DB.GetDispatchEvents
        NotifyEventBindingSource.DataSource = data
        ' Setting the row count to the list size lets the drop-down show every dispatch event
        ' without scrolling.
        ricbNots.DropDownRows = data.Count
        ManualActivateBindingSource.DataSource = DAL.OBJ.ManualActivate.DB.Getall
        ' Runs only after both binding sources have their data.
        lfb.Load()
        Me.Text = "Manual Activations"
        ' Hiding the title-bar buttons leaves the Barexit item to close the form.
        Me.ControlBox = False
    End Sub

    Public ReadOnly Property DeleteButton As BarButtonItem Implements GridForm.IGridForm.DeleteButton
        Get
            Return barDelete
        End Get
    End Property

    Public ReadOnly Property AddButton As BarButtonItem Implements GridForm.IGridForm.AddButton
        Get
            Return barAdd
        End Get
    End Property

    Public ReadOnly Property GridView As DevExpress.XtraGrid.Views.Grid.GridView Implements GridForm.IGridForm.GridView
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property BindingSource As System.Windows.Forms.BindingSource Implements GridForm.IGridForm.BindingSource
        Get
            Return ManualActivateBindingSource
        End Get
    End Property

    Private ReadOnly Property Form As Form Implements GridForm.IGridForm.Form
        Get
            Return Me
        End Get
    End Property

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles Barexit.ItemClick
        Me.Close()
    End Sub


End Class
