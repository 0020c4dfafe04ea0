' Draws the glyph of a blob editor as a thumbnail of its value, scaled into a square centred in
' the editor bounds. A byte array is decoded through RepositoryItemCustomImageEdit.GetImage, and
' an Image value is used directly. Any other value falls back to the base painter.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Drawing

Namespace CustomEditors
Public Class CustomBlobBaseEditPainter
    Inherits BlobBaseEditPainter

    Public Sub New()
    End Sub

    Private Function GetImageRect(ByVal be As ButtonEditViewInfo) As Rectangle
        ' The square's side is the bounds height minus 4, so a height of 24 gives a 20x20 square.
        Dim size As Integer = be.Bounds.Height - 4
        Dim rectSize As Size = New Size(size, size)
        Return New Rectangle(GetMidLocation(rectSize, be.Bounds), rectSize)
    End Function

    Protected Overrides Sub DrawGlyphCore(ByVal info As DevExpress.XtraEditors.Drawing.ControlGraphicsInfoArgs, ByVal be As DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo)
        Dim ee As ImageEditViewInfo = TryCast(be, ImageEditViewInfo)
        Dim rect As Rectangle = GetImageRect(be)
        Dim img As Image = Nothing
        If TypeOf ee.EditValue Is Byte() Then
            ' Only the scaled copy is kept; the decoded source is disposed when the Using block
            ' ends.
            Using src As Image = RepositoryItemCustomImageEdit.GetImage(TryCast(ee.EditValue, Byte()))
                img = New Bitmap(src, rect.Size)
            End Using
        Else
            If TypeOf ee.EditValue Is Image Then
                img = New Bitmap(CType(ee.EditValue, Image), rect.Size)
            End If
        End If
        If img Is Nothing Then
            MyBase.DrawGlyphCore(info, be)
            Return
        End If

        ' The scaled copy is drawn once and then disposed, so each paint builds a new bitmap.
        info.Cache.Paint.DrawImage(info.Graphics, img, rect)
        img.Dispose()
    End Sub

    Private Function GetMidLocation(ByVal szi As Size, ByVal rb As Rectangle) As Point
        Dim res As New Point()
        ' For Top 10, Height 24 and size 20, Y = 10 + 2 = 12. The / operator yields a Double, and
        ' CType rounds half values to even, so 1.5 becomes 2.
        res.Y = CType(rb.Top + (rb.Height - szi.Height) / 2, Integer)
        res.X = CType(rb.Left + (rb.Width - szi.Width) / 2, Integer)
        Return res
    End Function
End Class
End Namespace
