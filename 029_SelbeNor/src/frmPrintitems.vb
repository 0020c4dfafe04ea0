' Shows print items in an editable grid, saves each edited row at once and keeps every item's
' ItemIndex in step with the order of the bound list. The list held by PrintItemBindingSource is
' shared state, read by each handler through GetList. Delete and drag-drop reorder or shrink that
' list and then call Reindex, which renumbers the list and saves every item.
Imports System.Windows.Forms
Imports CR.Serv
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DORMERIX.Utilities
Imports AldaZa
Imports CalviLio
Imports SQLLib.Serv

Public Class frmPrintitems
    Inherits Form
    Private PiDragDrop As GridDragDrop(Of PrintItem)


    Private Sub frmPrintItems_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        GridEditDefaults.Inst.SetDefaults(Of PrintItem)(GridView1, False)
        Dim lookupBuilder As New EditorBuilder
        lookupBuilder.BuildgridLookups(Of PrintItem)(GridView1, PrintItem.DB)

        ' GetList casts this back to List(Of PrintItem), so the data source must stay a List.
        PrintItemBindingSource.DataSource = PrintItem.DB.GetPrintItems

        PiDragDrop = New GridDragDrop(Of PrintItem)(GridView1)
        ControlBox = False
    End Sub

    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Close()
    End Sub

    Private Sub barAdd_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        GridView1.AddNewRow()
        ' This assumes the new row was appended as the last list item, because only that item is
        ' renumbered.
        setNextPrintitemIndex()

    End Sub

    Private Sub GridView1_CellValueChanged(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged

        ' The focused row is the edited one; Save skips it while IsValid is false.
        Dim pItem = CType(GridView1.GetRow(GridView1.FocusedRowHandle), PrintItem)
        Save(pItem)

    End Sub

    Private Sub barDelete_ItemClick_1(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        If NMConfirm.Delete Then
            Dim pitem = CType(GridView1.GetRow(GridView1.FocusedRowHandle), PrintItem)
            Dim aDelete = PrintItem.DB.AllowDelete(pitem)
            If aDelete.Allow Then
                PrintItem.DB.Delete(pitem)
                ' The item is also removed from the bound list so the grid stops showing it.
                GetList.Remove(pitem)

                GridView1.RefreshData()

            Else
                MsgBox(aDelete.Serror)
            End If
            ' Reindex runs even when the delete was refused, renumbering the remaining items from
            ' zero.
            Reindex()

        End If

    End Sub

    Private Function GetList() As List(Of PrintItem)
        Return CType(PrintItemBindingSource.DataSource, List(Of PrintItem))
    End Function

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Dim pItem = CType(GridView1.GetRow(e.FocusedRowHandle), PrintItem)

        If pItem Is Nothing Then
            BarDelete.Enabled = False
        Else
            BarDelete.Enabled = True

            barName.Caption = pItem.ItemName
        End If

    End Sub

    Private Sub Reindex()

        ' For example, indexes 0, 2, 5 become 0, 1, 2, and each item is saved.
        Dim i% = 0
        For Each itema In GetList()

            itema.ItemIndex = CShort(i)
            Save(itema)
            i += 1
        Next

    End Sub

    Public Sub setNextPrintitemIndex()
        Dim mx As Short
        Dim lst = GetList()
        Dim idx = 0
        For Each itm In lst
            ' The running maximum includes the last item itself, so an existing 0, 1, 2 plus a new
            ' row holding 0 gives max 2.
            mx = Math.Max(itm.ItemIndex, mx)

            If idx = lst.Count - 1 Then
                ' In that example the new row receives index 3.
                itm.ItemIndex = CShort(mx + 1)
                Save(itm)
            End If

            idx += 1
        Next

        GridView1.RefreshData()

    End Sub

    Private Sub GridControl1_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles GridControl1.DragDrop

        Dim droppedObj As PrintItem = CType(e.Data.GetData(GetType(PrintItem)), PrintItem)


        Dim pt = GridControl1.PointToClient(Cursor.Position)
        Dim row As GridHitInfo = GridView1.CalcHitInfo(pt)
        Dim rowObj As PrintItem = CType(GridView1.GetRow(row.RowHandle), PrintItem)

        ' A drop outside any row, or data of another type, does nothing.
        If rowObj Is Nothing OrElse droppedObj Is Nothing Then Exit Sub
        droppedObj.ItemIndex = rowObj.ItemIndex
        Dim lst = GetList()
        ' The target position is taken before removal, so with A,B,C,D, dropping A onto C gives
        ' B,C,A,D.
        Dim irow = lst.IndexOf(rowObj)
        lst.Remove(droppedObj)
        lst.Insert(irow, droppedObj)
        Reindex()
        GridView1.RefreshData()
    End Sub

    Private Sub GridControl1_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles GridControl1.DragEnter
        e.Effect = DragDropEffects.Move

    End Sub

    Private Sub Save(ByVal pitem As PrintItem)
        If pitem.IsValid Then
            PrintItem.DB.SaveObject(pitem)
        End If
    End Sub


End Class
