' Shows every Break record in a DevExpress grid as a list form. The form hands its binding source,
' grid view, service and Add/Delete buttons to a private ListFormFuncBase helper through
' IListFormBase, and the helper is told which form it serves right after the controls are built.
' UpdateButtons keeps the bar caption in step with the selected record.
Imports DAL.OBJ
Imports CR.Serv
Imports CalviLio

Public Class frmBreakBases
    Implements IListFormBase(Of Break)
    Dim lfb As New lffBreak
    Private Class lffBreak
        Inherits ListFormFuncBase(Of Break)

    End Class

    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the grid, binding source and bar buttons that
        ' the helper reaches through this form already exist.
        lfb.ListForm = Me
    End Sub

    Public ReadOnly Property BS() As BindingSource Implements IListFormBase(Of Break).BS
        Get
            Return BreakBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of Break).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property form As Form Implements IListFormBase(Of Break).form
        Get
            Return Me
        End Get
    End Property

    Function GetDatasource() As IList Implements IListFormBase(Of Break).GetDatasource
        ' The cast throws InvalidCastException if Break.DB is not a SQLService(Of Break).
        Return CType(Break.DB, SQLLib.Serv.SQLService(Of Break)).Getall()
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of Break).GV
        Get
            Return Me.GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As IService(Of Break) Implements IListFormBase(Of Break).ISERV
        Get
            Return Break.DB
        End Get
    End Property

    Public Sub UpdateButtons(editobject As Break, benable As Boolean) Implements IListFormBase(Of Break).UpdateButtons

        ' With no object being edited, the caption is cleared rather than left showing the
        ' previous record's name.
        If editobject IsNot Nothing Then
            barName.Caption = editobject.BreakName
        Else
            barName.Caption = ""
        End If
    End Sub

    Private ReadOnly Property BarAdd1 As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of Break).BarAdd
        Get
            Return BarAdd
        End Get
    End Property

    Private ReadOnly Property BarDelete1 As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of Break).BarDelete
        Get
            Return BarDelete
        End Get
    End Property

    Private Sub BarExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmBreaks_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Breaks"
        ' This hides the title-bar buttons, which leaves the Exit bar item as the visible way to
        ' close the form.
        Me.ControlBox = False
    End Sub
End Class
