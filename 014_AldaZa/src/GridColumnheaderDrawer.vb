' Custom-paints each column header of a GridView as a filled ellipse with the caption centred in
' white, and paints header area that belongs to no column plain white. The handler is wired
' through the WithEvents field and its Handles clause. The fill colour comes from the field
' initializer, the two-argument constructor or the property, and each of these swaps in a new
' brush. Every paint ends with Handled set to True, so the grid skips its default header drawing.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports DevExpress.XtraGrid.Views.Grid

Public Class GridColumnheaderDrawer
    Protected WithEvents gv As GridView

    Sub New(ByVal gv As GridView)
        Me.gv = gv
        If gv IsNot Nothing Then
            AddHandler gv.CustomDrawColumnHeader, AddressOf gvUserAvailable_CustomDrawColumnHeader
        End If
    End Sub
    Sub New(ByVal gv As GridView, ByVal col As Color)
        Me.gv = gv
        _brush = New SolidBrush(col)
    End Sub
    ''' <summary>
    ''' Field initializers run before constructor bodies, so Tomato is the default and the
    ''' two-argument constructor's colour replaces it.
    ''' </summary>
    Protected _brush As New SolidBrush(Color.Tomato)

    Public Overridable Property CoumnheaderColor As Color
        Get
            Return _brush.Color
        End Get
        Set(ByVal value As Color)
            _brush = New SolidBrush(value)
        End Set
    End Property
    Protected Overridable Sub gvUserAvailable_CustomDrawColumnHeader(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.ColumnHeaderCustomDrawEventArgs) Handles gv.CustomDrawColumnHeader
        ' Verify the GridView used for binding.
        If gv Is Nothing Then
            e.Handled = True
        End If

        ' Clip the drawing area. This may be crucial to cover 
        ' the grid lines where those are used, such as
        ' with the 'UltraFlat' look-and-feel.
        e.Graphics.SetClip(New Rectangle(e.Bounds.X, e.Bounds.Y + 1, e.Bounds.Width, e.Bounds.Height - 2))
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        Dim OverlapPixels As Integer = 2
        ' For bounds X=0, Y=0, width 100, height 20, the ellipse is (1, -10, 98, 40), or 96 wide
        ' for the last visible column, so it overhangs above and below and the clip keeps only its
        ' middle band.
        If e.Column IsNot Nothing Then
            If e.Column.VisibleIndex = gv.VisibleColumns.Count - 1 Then
                e.Graphics.FillEllipse(_brush, New Rectangle(CInt(e.Bounds.X + OverlapPixels / 2), CInt(e.Bounds.Y - e.Bounds.Width * 0.1), e.Bounds.Width - OverlapPixels * 2, CInt(e.Bounds.Height + e.Bounds.Width * 0.2)))
            Else
                e.Graphics.FillEllipse(_brush, New Rectangle(CInt(e.Bounds.X + OverlapPixels / 2), CInt(e.Bounds.Y - e.Bounds.Width * 0.1), e.Bounds.Width - OverlapPixels, CInt(e.Bounds.Height + e.Bounds.Width * 0.2)))
            End If
        Else
            ' A Nothing column marks header area past the last column, which gets a plain white
            ' fill instead of an ellipse.
            e.Graphics.FillRectangle(Brushes.White, e.Bounds)
        End If

        e.Appearance.Font = e.Appearance.Font
        e.Appearance.ForeColor = Color.White
        Dim sf As New StringFormat(StringFormatFlags.NoWrap)
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        If e.Column IsNot Nothing Then
            ' An empty caption falls back to the field name, so a header is never left blank.
            If e.Column.Caption <> "" Then
                e.Graphics.DrawString(e.Column.Caption, gv.Appearance.HeaderPanel.Font, New SolidBrush(Color.White), e.Bounds, sf)
            Else
                e.Graphics.DrawString(e.Column.FieldName, gv.Appearance.HeaderPanel.Font, New SolidBrush(Color.White), e.Bounds, sf)
            End If
        End If


        ' Reset the clipping region.
        e.Graphics.ResetClip()
        e.Handled = True
    End Sub
End Class
