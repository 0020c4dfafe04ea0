''' <summary>
''' Lets a user drag a row out of a grid view as an object of type t. MouseDown remembers a plain
''' left press on a data row. MouseMove starts a Move drag from the grid control once the pointer
''' leaves the system drag rectangle around that press, then forgets the press.
''' </summary>
Public Class GridDragDrop(Of t)
    Private WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Dim downHitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = Nothing

    Sub New(ByVal gv As DevExpress.XtraGrid.Views.Grid.GridView)
        GridView1 = gv
    End Sub

    Private Sub view_MouseDown(sender As Object, e As MouseEventArgs) Handles GridView1.MouseDown
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        downHitInfo = Nothing

        Dim hitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = view.CalcHitInfo(New Point(e.X, e.Y))

        ' A press with Shift, Ctrl or Alt held still clears any earlier press, but it never arms a
        ' drag.
        If Control.ModifierKeys <> Keys.None Then Return
        If e.Button = MouseButtons.Left And hitInfo.RowHandle >= 0 Then
            downHitInfo = hitInfo
        End If
    End Sub

    Private Sub view_MouseMove(sender As Object, e As MouseEventArgs) Handles GridView1.MouseMove
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)

        If e.Button = MouseButtons.Left And downHitInfo IsNot Nothing Then
            Dim dragSize As Size = SystemInformation.DragSize
            ' With a 4 by 4 drag size and a press at (100, 50), the rectangle covers 98–101 by
            ' 48–51, so a move to (102, 50) starts the drag.
            Dim dragRect As New Rectangle(New Point(CInt(downHitInfo.HitPoint.X - dragSize.Width / 2), CInt(downHitInfo.HitPoint.Y - dragSize.Height / 2)), dragSize)

            If Not dragRect.Contains(New Point(e.X, e.Y)) Then
                Dim val = view.GetRow(downHitInfo.RowHandle)
                view.GridControl.DoDragDrop(CType(val, t), DragDropEffects.Move)
                downHitInfo = Nothing
                DevExpress.Utils.DXMouseEventArgs.GetMouseArgs(e).Handled = True
            End If
        End If
    End Sub
End Class
