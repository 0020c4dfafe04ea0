' Lists the message items that have no parent in a DevExpress grid and keeps their PartIndex
' values in step with their list order. The form hands its binding source, grid view, toolbar
' buttons and the MessageItem.DB service to the shared list logic through IListFormBase. The
' nested lffMessageItem helper is linked back through ListForm and handles add, insert and delete.
' After each of these it sets or renumbers PartIndex, saves every valid item and refreshes the
' grid.
Imports DAL.OBJ
Imports CalviLio
Imports CR.Serv
Imports DORMERIX.Objects
Imports SQLLib.Serv

Public Class frmMessageItems
    Inherits Form
    Implements IListFormBase(Of MessageItem)
    Private lfb As New lffMessageItem
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        lfb.ListForm = Me
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Interfaces"
    ReadOnly Property BS As BindingSource Implements IListFormBase(Of MessageItem).BS
        Get
            Return MessageItemBindingSource
        End Get
    End Property

    ReadOnly Property EditOnCellChange As Boolean Implements IListFormBase(Of MessageItem).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    ReadOnly Property form As Form Implements IListFormBase(Of MessageItem).form
        Get
            Return Me
        End Get
    End Property

    Function GetDatasource() As System.Collections.IList Implements IListFormBase(Of MessageItem).GetDatasource
        ' Only items without a parent are loaded, so PartIndex numbering covers just this set.
        Return MessageItem.DB.GetMessageItemsNoParents
    End Function

    ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IListFormBase(Of MessageItem).GV
        Get
            Return Me.GridView1
        End Get
    End Property

    ReadOnly Property ISERV As CR.Serv.IService(Of MessageItem) Implements IListFormBase(Of MessageItem).ISERV
        Get
            Return MessageItem.DB
        End Get
    End Property

    Sub UpdateButtons(editobject As MessageItem, benable As Boolean) Implements IListFormBase(Of MessageItem).UpdateButtons
        If Not editobject Is Nothing Then
            ' Shows the selected item's name on the toolbar and clears it when no row is selected.
            Me.barName.Caption = editobject.MessageItemName
        Else
            Me.barName.Caption = ""
        End If
    End Sub
    Private ReadOnly Property bar_Add As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of MessageItem).BarAdd
        Get
            Return Me.BarAdd
        End Get
    End Property
    Private ReadOnly Property bar_Delete As DevExpress.XtraBars.BarButtonItem Implements IListFormBase(Of MessageItem).BarDelete
        Get
            Return Me.BarDelete
        End Get
    End Property

#End Region

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmMessageItems_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "MessageItems"
        ' Hides the title-bar buttons, so the toolbar's Exit button is the form's own way to
        ' close.
        Me.ControlBox = False
    End Sub

    Private Sub barInsert_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barInsert.ItemClick
        lfb.Insert()
    End Sub

    Private Class lffMessageItem
        Inherits ListFormFuncBase(Of MessageItem)

        Protected Overrides Sub OnAddClick()
            MyBase.OnAddClick()
            Dim lst = GetList()
            ' The added item is last, so with 4 items it gets PartIndex 3; an empty list is left
            ' alone.
            If lst.Count > 0 Then lst(lst.Count - 1).PartIndex = CShort(lst.Count - 1)
            Saveall()
            GV.RefreshData()
        End Sub

        Protected Overrides Sub OnDelete(obj As MessageItem)
            Dim lst = GetList() ' we can assume that an item was deleted in the grid, so we must reload everything
            ' Sorting before renumbering closes the gap left by the removed row, so three
            ' remaining items become 0, 1 and 2.
            lst.Sort()
            Reindex(lst)
        End Sub

        Private Function Reindex(lst As List(Of MessageItem))
            ' PartIndex is taken from list position, so any value set before this call is
            ' overwritten.
            For i = 0 To lst.Count - 1
                lst(i).PartIndex = CShort(i)
            Next
            Saveall()
            GV.RefreshData()
        End Function

        Private Sub Saveall()
            For Each item In GetList()
                ' Items that fail IsValid are not saved, but they keep their new PartIndex in
                ' memory.
                If item.IsValid Then
                    MessageItem.DB.SaveObject(item)
                End If
            Next
        End Sub

        Friend Sub Insert()
            Dim ci = GetCurrent()
            Dim lst = GetList()
            Dim cindex As Integer
            ' With no current row, cindex stays 0 and the new item goes to the top.
            If Not ci Is Nothing Then
                cindex = lst.IndexOf(ci)
            End If
            Dim newItem As New MessageItem
            ' The new item goes before the current row. If the current row is at position 1 of 3,
            ' the new item takes position 1 and the rows below it shift down.
            lst.Insert(cindex, newItem)
            If cindex > 0 Then
                newItem.PartIndex = CShort(lst(cindex - 1).PartIndex + 1)
            Else
                newItem.PartIndex = CShort(0)
            End If
            Reindex(lst)
        End Sub

    End Class

End Class
