' Lists machine records in a DevExpress grid by implementing IListFormBase(Of NMMachine). Its
' properties hand over the designer's binding source, grid view, add and delete buttons, and
' NMMachine.DB as the service, and GetDatasource loads every record through that service's Getall.
' The nested helper lfb is linked to the form in the constructor. UpdateButtons shows the current
' machine's name in a bar caption.
Imports CalviLio
Imports DAL.OBJ
Imports DevExpress.XtraGrid.Views.Grid

Public Class frmMachines
    Implements IListFormBase(Of NMMachine)
    ''' <summary>
    ''' lfb.ListForm is assigned only after InitializeComponent, so the controls returned by BS, GV,
    ''' BarAdd and BarDelete already exist by then.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lfb.ListForm = Me
    End Sub

    ''' <summary>
    ''' Its field initializer runs before the constructor body, so lfb already exists when ListForm
    ''' is set.
    ''' </summary>
    Private lfb As New lffMachine
    ''' <summary>
    ''' An empty subclass that adds no members to ListFormFuncBase(Of NMMachine).
    ''' </summary>
    Private Class lffMachine
        Inherits ListFormFuncBase(Of NMMachine)
    End Class


    Public ReadOnly Property BS As BindingSource Implements IListFormBase(Of NMMachine).BS
        Get
            Return MachineBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of NMMachine).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form As System.Windows.Forms.Form Implements IListFormBase(Of NMMachine).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As IList Implements IListFormBase(Of NMMachine).GetDatasource
        Return NMMachine.DB.Getall()
    End Function

    Public ReadOnly Property GV As GridView Implements IListFormBase(Of NMMachine).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of NMMachine) Implements IListFormBase(Of NMMachine).ISERV
        Get
            Return NMMachine.DB
        End Get
    End Property

    Public Sub UpdateButtons(editobject As NMMachine, benable As Boolean) Implements IListFormBase(Of NMMachine).UpdateButtons
        ' A Nothing edit object clears the caption instead of throwing.
        If editobject IsNot Nothing Then barName.Caption = editobject.MachineName Else barName.Caption = ""
    End Sub

    ''' <summary>
    ''' These are private explicit implementations, so the buttons are exposed only through the
    ''' interface.
    ''' </summary>
    Private ReadOnly Property IListFormBase_BarAdd As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of NMMachine).BarAdd
        Get
            Return BarAdd
        End Get
    End Property

    Private ReadOnly Property IListFormBase_BarDelete As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of NMMachine).BarDelete
        Get
            Return BarDelete
        End Get
    End Property

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmMachines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Machines"
        ' Without the control box the title bar has no close button, which leaves BarExit as the
        ' visible way to close the form.
        Me.ControlBox = False

    End Sub
End Class
