' Takes over the painting of a DevExpress grid view's column headers by handling its
' CustomDrawColumnHeader event. Each header is drawn as a filled ellipse in a brush colour that
' starts as Tomato, with white centred text on top. The caption is used when it is not empty, and
' the field name otherwise. Setting the public colour replaces the brush, and marking the event
' handled stops the grid from drawing its own header.
Imports DevExpress.XtraGrid.Views.Grid

Public Class GridColumnheaderDrawer
    Public Sub New(ByVal gvUserAvailable As GridView)

        Me.gvUserAvailable = gvUserAvailable
    End Sub

    ''' <summary>
    ''' WithEvents is what binds the handler below to this view's header drawing.
    ''' </summary>
    Private WithEvents gvUserAvailable As GridView
    Private _brush As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(Drawing.Color.Tomato)
    Public Property CoumnheaderColor() As Drawing.Color
        Get
            Return _brush.Color
        End Get
        Set(ByVal value As Drawing.Color)
            ' The old brush is disposed before it is replaced, so only one brush is held at a
            ' time.
            _brush.Dispose()
            _brush = New System.Drawing.SolidBrush(value)
        End Set
    End Property

#Region "customise column headers"

    'someone here want to play with us, override painting of column headers using the example from the Components Manual:
    'ms-help://DevExpress.v6.4/DXperience.11.4/Components/0/clsNavigation.htm?map=pedTopics&amp;id=UserControl%20Members%20(Extensions)&amp;tree=node{76e1d884-b7ae-43f2-8228-a2269c62d42d}

    Private Sub gvUserAvailable_CustomDrawColumnHeader(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.ColumnHeaderCustomDrawEventArgs) Handles gvUserAvailable.CustomDrawColumnHeader
        ' Clipping to the bounds minus 1 pixel at the top and the bottom trims the oversized
        ' ellipse drawn below.
        e.Graphics.SetClip(New Rectangle(e.Bounds.X, e.Bounds.Y + 1, e.Bounds.Width, e.Bounds.Height - 2))
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim brushWidth As Integer = 2
        If e.Column.VisibleIndex = gvUserAvailable.VisibleColumns.Count - 1 Then
            ' The ellipse is taller than the header by a fifth of its width and starts a tenth
            ' above it: a 100 by 20 header at y 0 gives an ellipse from y -10 that is 40 high,
            ' which the clip cuts to y 1 through 19. The last visible column is inset 4 pixels
            ' instead of 2.
            e.Graphics.FillEllipse( _
                      _brush, New Rectangle(CInt(e.Bounds.X + brushWidth / 2), CInt(e.Bounds.Y - e.Bounds.Width * 0.1), e.Bounds.Width - 4, CInt(e.Bounds.Height + e.Bounds.Width * 0.2)))
        Else
            e.Graphics.FillEllipse( _
                      _brush, New Rectangle(CInt(e.Bounds.X + brushWidth / 2), CInt(e.Bounds.Y - e.Bounds.Width * 0.1), e.Bounds.Width - brushWidth, CInt(e.Bounds.Height + e.Bounds.Width * 0.2)))
        End If
        e.Appearance.Font = e.Appearance.Font
        e.Appearance.ForeColor = Drawing.Color.White
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center

        If e.Column.Caption <> "" Then
            e.Appearance.DrawString(e.Cache, e.Column.Caption, e.Info.CaptionRect, sf)
        Else
            e.Appearance.DrawString(e.Cache, e.Column.FieldName, e.Info.CaptionRect, sf)
        End If
        sf.Dispose()
        e.Graphics.ResetClip()
        ' Handled stops the grid from painting its default header over this drawing, and ResetClip
        ' just above removes the clip for the drawing that follows.
        e.Handled = True
    End Sub
#End Region

End Class
