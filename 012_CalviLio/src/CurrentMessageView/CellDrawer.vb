' Custom-paints grid cells for current messages: RowCellStyle tints Boolean-typed columns with the
' message's colour, and Draw paints the other columns itself. Draw stores the view and row in
' fields that the private helpers read, so Draw must run before them for the same cell. A Boolean
' column is painted only when it is IsAcknowledged and the message is acknowledged, in which case
' a centred tick is drawn; every other Boolean cell keeps the grid's default painting.
Imports System.Drawing
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DAL.OBJ
Imports CodeEx.STypes
Imports NMApp

Namespace CurrentMessageView
Public Class CellDrawer
    Private e As RowCellCustomDrawEventArgs
    Private gv As GridView
    Private cm As CurrentMessage
    Private ph As TDWrapper = Discover.GetWrapper(Of CurrentMessage)()
    Public TickImage As System.Drawing.Image
    Public Sub RowCellStyle(gv As GridView, e As RowCellStyleEventArgs)

        If ph.PD(e.Column.FieldName).PropertyType Is GetType(Boolean) Then
            cm = CType(gv.GetRow(e.RowHandle), CurrentMessage)
            If Not cm Is Nothing Then
                e.Appearance.BackColor = cm.Colour
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True for the IsAcknowledged column whether or not a tick was drawn, and False for
    ''' any other column. It relies on gv already being set by Draw, and TickImage must be assigned
    ''' before an acknowledged row is painted.
    ''' </summary>
    Public Function TryDrawTick(e As RowCellCustomDrawEventArgs, cm As CurrentMessage) As Boolean
        If e.Column.FieldName = "IsAcknowledged" Then
            If cm.IsAcknowledged Then
                Me.FillRectangle(e)
                Dim rect As New Rectangle
                ' Centres the tick: with bounds Y 100, height 21 and a 16-pixel image, the sum is
                ' 102.5, and the implicit conversion to Integer rounds to even, giving Y 102.
                rect.Y = e.Bounds.Y + (e.Bounds.Height - Me.TickImage.Height) / 2
                rect.X = ((e.Bounds.Width - Me.TickImage.Width) / 2) + e.Bounds.X
                rect.Width = Me.TickImage.Width
                rect.Height = Me.TickImage.Height
                e.Graphics.DrawImage(Me.TickImage, rect)
                Me.Drawborder(e)
                e.Handled = True
            End If
            Return True
        End If
        Return False
    End Function
    Public Sub Draw(e As RowCellCustomDrawEventArgs, gv As GridView)
        Me.e = e
        Me.gv = gv
        cm = CType(gv.GetRow(e.RowHandle), CurrentMessage)

        If ph.PD(e.Column.FieldName).PropertyType Is GetType(Boolean) Then
            If cm IsNot Nothing Then
                TryDrawTick(e, cm)
            End If
        Else
            If cm IsNot Nothing Then
                Me.FillRectangle(e)
                ImageDrawing.UsergroupImageController.CellDrawer.DrawCenteredString(e, e.DisplayText)
                Me.Drawborder(e)
                e.Handled = True
            Else
                ' A row handle with no message is blanked white and marked handled, so no default
                ' content shows.
                e.Cache.FillRectangle(Brushes.White, e.Bounds)
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub FillRectangle(e As RowCellCustomDrawEventArgs)
        Dim ctimg = cm
        If (e.RowHandle = gv.FocusedRowHandle) AndAlso ctimg.Colour = Color.White Then
            e.Cache.FillRectangle(ctimg.Colour, e.Bounds)
        Else
            e.Cache.FillRectangle(ctimg.Colour, e.Bounds)
        End If
    End Sub


    Private Sub DrawString(e As RowCellCustomDrawEventArgs, Optional stext As String = "")
        Dim pointheight As Integer = e.Appearance.Font.GetHeight(e.Graphics)
        Dim pnt As New Point()
        pnt.X = e.Bounds.Left
        pnt.Y = e.Bounds.Top + e.Bounds.Height / 2 - pointheight / 2
        If stext = "" Then
            e.Graphics.DrawString(e.DisplayText, e.Appearance.Font, Brushes.Black, pnt)
            Return
        End If
        e.Graphics.DrawString(stext, e.Appearance.Font, Brushes.Black, pnt)
    End Sub

    Private Sub Drawborder(e As RowCellCustomDrawEventArgs)
        ' Only the first visible column of the focused row gets the thick black frame, which marks
        ' the focused row at its left edge.
        If e.Column.VisibleIndex = 0 AndAlso e.RowHandle = gv.FocusedRowHandle Then
            Using p As New Pen(Color.Black)
                p.Width = 3.0F
                e.Cache.DrawRectangle(p, e.Bounds)
            End Using
        End If
    End Sub

End Class
End Namespace
