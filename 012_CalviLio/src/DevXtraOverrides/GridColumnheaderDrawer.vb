' Custom-paints the column headers of one GridView as filled ellipses in a configurable colour,
' with centred white captions. The constructor stores the view in a WithEvents field, so the
' CustomDrawColumnHeader handler runs for each header the view paints. Setting the colour property
' swaps the brush that the handler uses.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils.Drawing

Namespace DevXtraOverrides
Public Class GridColumnheaderDrawer
    Private WithEvents gvUserAvailable As GridView
    ''' <summary>
    ''' This one brush is reused for every header paint and defaults to tomato.
    ''' </summary>
    Dim _brush As SolidBrush = New SolidBrush(Color.Tomato)

    Public Sub New(ByVal gvUserAvailable As GridView)
        Me.gvUserAvailable = gvUserAvailable
    End Sub

    Public Property CoumnheaderColor() As Color
        Get
            Return _brush.Color
        End Get
        Set(ByVal Value As Color)
            ' The old brush is disposed before it is replaced, so its GDI resource is released.
            _brush.Dispose()
            _brush = New SolidBrush(Value)
        End Set
    End Property

    Private Sub gvUserAvailable_CustomDrawColumnHeader(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.ColumnHeaderCustomDrawEventArgs) Handles gvUserAvailable.CustomDrawColumnHeader

        ' Clips one pixel from the top and bottom so the oversized ellipse stays inside the header
        ' cell.
        e.Graphics.SetClip(New Rectangle(e.Bounds.X, e.Bounds.Y + 1, e.Bounds.Width, e.Bounds.Height - 2))
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        Dim roundness As Integer
        roundness = 2
        If e.Column.VisibleIndex = gvUserAvailable.VisibleColumns.Count - 1 Then
            ' The last visible column shrinks by a fixed 4 pixels instead of roundness (2). The
            ' ellipse reaches 10% of the width above and below the cell. For example, width 100
            ' and height 20 give an ellipse 40 tall that starts 10 above the top.
            e.Graphics.FillEllipse(_brush, New Rectangle(CInt(e.Bounds.X + roundness / 2), CInt(e.Bounds.Y - e.Bounds.Width * 0.1), e.Bounds.Width - 4, CInt(e.Bounds.Height + e.Bounds.Width * 0.2)))
        Else
            e.Graphics.FillEllipse(_brush, New Rectangle(CInt(e.Bounds.X + roundness / 2), CInt(e.Bounds.Y - e.Bounds.Width * 0.1), e.Bounds.Width - roundness, CInt(e.Bounds.Height + e.Bounds.Width * 0.2)))
        End If
        e.Appearance.Font = e.Appearance.Font

        e.Appearance.ForeColor = Color.White

        Dim format As StringFormat = New StringFormat()

        format.Alignment = StringAlignment.Center


        ' Falls back to the field name when the caption is empty.
        If e.Column.Caption <> "" Then
            e.Appearance.DrawString(e.Cache, e.Column.Caption, e.Info.CaptionRect, format)
        Else
            e.Appearance.DrawString(e.Cache, e.Column.FieldName, e.Info.CaptionRect, format)
        End If
        format.Dispose()
        e.Graphics.ResetClip()
        ' Marks the header as drawn so the grid skips its default painting.
        e.Handled = True

    End Sub
End Class
End Namespace
