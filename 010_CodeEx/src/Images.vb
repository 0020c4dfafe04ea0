Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Public Class Images


    ''' <summary>
    ''' Stretches img to exactly width by height, ignoring its aspect ratio, and draws it into a new
    ''' bitmap that the caller must dispose. The source image is left open.
    ''' </summary>
    Public Shared Function ResizeImage(img As Image, width As Integer, height As Integer) As Image

        Dim newimg As New Bitmap(width, height)

        'Newing up a graphics of the new image. We'll draw onto this surface.
        Using g As Graphics = Graphics.FromImage(newimg)
            g.SmoothingMode = SmoothingMode.HighQuality

            g.InterpolationMode = InterpolationMode.HighQualityBicubic

            'Pixel offset will “smooth” the result when the Graphics object does its drawings.
            g.PixelOffsetMode = PixelOffsetMode.HighQuality
            ' The destination covers the whole bitmap, so a 400 by 200 source resized to 100 by
            ' 100 shrinks to a quarter in width but only half in height.
            g.DrawImage(img, New Rectangle(0, 0, width, height))

        End Using

        Return newimg

    End Function

    ''' <summary>
    ''' Picks a format from the file extension alone, lowercased so that ".PNG" matches ".png".
    ''' ".tif", an unlisted extension or no extension at all falls back to Jpeg.
    ''' </summary>
    Public Shared Function GetImageTypeFromFileName(spath As String) As Imaging.ImageFormat
        Dim imgf As New IO.FileInfo(spath)

        Select Case imgf.Extension.ToLowerInvariant()

            Case ".jpeg", ".jpg"
                Return ImageFormat.Jpeg
            Case ".ico"
                Return ImageFormat.Icon
            Case ".wmf"
                Return ImageFormat.Wmf
            Case ".bmp"
                Return ImageFormat.Bmp
            Case ".gif"
                Return ImageFormat.Gif
            Case ".png"
                Return ImageFormat.Png
            Case ".tiff"
                Return ImageFormat.Tiff
            Case ".exif"
                Return ImageFormat.Exif
            Case ".emf"
                Return ImageFormat.Emf
        End Select

        Return ImageFormat.Jpeg

    End Function


End Class
