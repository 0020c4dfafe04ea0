' Lists PassThroughFilter records in a grid and wires the form to a generic list-form helper from
' CalviLio. The form implements IListForm and hands out its binding source, grid view, add, edit
' and delete bar items and the record service through the interface members. The nested helper
' gets the form in the constructor. UpdateButtons keeps the name and edit captions in step with
' the chosen record.
Imports CalviLio
Public Class frmPassThroughFilters
    Implements CalviLio.IListForm(Of DAL.OBJ.PassThroughFilter)

    ''' <summary>
    ''' Helper instance created with the form; it is typed on the record type and on
    ''' frmPassThroughFilterEdit.
    ''' </summary>
    Private lfb As New lffPassThroughFilter
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Set only after InitializeComponent, so the helper gets a form whose grid, binding source
        ' and bar items already exist.
        lfb.ListForm = Me

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public ReadOnly Property BS As System.Windows.Forms.BindingSource Implements CalviLio.IListFormBase(Of DAL.OBJ.PassThroughFilter).BS
        Get
            Return PassThroughFilterBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange As Boolean Implements CalviLio.IListFormBase(Of DAL.OBJ.PassThroughFilter).EditOnCellChange
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property form As System.Windows.Forms.Form Implements CalviLio.IListFormBase(Of DAL.OBJ.PassThroughFilter).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetDatasource() As System.Collections.IList Implements CalviLio.IListFormBase(Of DAL.OBJ.PassThroughFilter).GetDatasource
        ' Loads every record through the same shared DB object that ISERV returns.
        Return DAL.OBJ.PassThroughFilter.DB.Getall
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements CalviLio.IListFormBase(Of DAL.OBJ.PassThroughFilter).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV As CR.Serv.IService(Of DAL.OBJ.PassThroughFilter) Implements CalviLio.IListFormBase(Of DAL.OBJ.PassThroughFilter).ISERV
        Get
            Return DAL.OBJ.PassThroughFilter.DB
        End Get
    End Property

    Public Sub UpdateButtons(ByVal editobject As DAL.OBJ.PassThroughFilter, ByVal benable As Boolean) Implements CalviLio.IListFormBase(Of DAL.OBJ.PassThroughFilter).UpdateButtons
        ' A Nothing record clears both captions, so no stale name stays shown.
        If editobject IsNot Nothing Then
            barName.Caption = editobject.PassName
            BarEditPass.Caption = "Edit " & editobject.PassName
        Else
            BarEditPass.Caption = ""
            barName.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' Implemented privately under another name because the form already has a BarAdd field;
    ''' callers reach it through the interface.
    ''' </summary>
    Private ReadOnly Property IListFormBase_BarAdd As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.PassThroughFilter).BarAdd
        Get
            Return Me.BarAdd
        End Get
    End Property

    Private ReadOnly Property IListFormBase_BarDelete As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListFormBase(Of DAL.OBJ.PassThroughFilter).BarDelete
        Get
            Return Me.BarDelete
        End Get
    End Property

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmPassThroughFilters_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "PassThroughFilters"
        ' With the control box gone, the BarExit item is the form's own way to close.
        Me.ControlBox = False
    End Sub

    ''' <summary>
    ''' Maps to BarEditPass, the item whose caption UpdateButtons rewrites.
    ''' </summary>
    Public ReadOnly Property BarEdit As DevExpress.XtraBars.BarButtonItem Implements CalviLio.IListForm(Of DAL.OBJ.PassThroughFilter).BarEdit
        Get
            Return Me.BarEditPass
        End Get
    End Property
    ''' <summary>
    ''' Declares no members of its own; its behaviour comes from ListFormFunctions.
    ''' </summary>
    Private Class lffPassThroughFilter
        Inherits CalviLio.ListFormFunctions(Of DAL.OBJ.PassThroughFilter, DalnoRo.frmPassThroughFilterEdit)



    End Class

End Class
