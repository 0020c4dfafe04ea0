' Loads images from byte arrays on IImagObject items into the inherited ImageCollection1, naming
' each one by the item's ImageName. InitImageList is overridden to do nothing. Items without bytes
' are skipped. A decode failure is shown in a message box, and the loop then continues with the
' next item.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports DevExpress.Utils
Imports NMApp

Public Class ImageFromDBBase
    Inherits ImageFromDirectoryBase
    Private _lst As System.Collections.IList

    Public Sub New(ImageCollection1 As DevExpress.Utils.ImageCollection)
        MyBase.New(ImageCollection1)
    End Sub


    Public Overrides Sub InitImageList(ByRef serr As String)

    End Sub

    Public Overrides Sub AddToImagelist(Of t As IImagObject)(lst As System.Collections.Generic.List(Of t))

        Dim _ms As MemoryStream
        Dim _img As Image
        For Each el In lst
            Dim iel As IImagObject = el
            Try
                Dim byta = iel.ImageBytes
                If Not byta Is Nothing Then
                    _ms = New MemoryStream(byta)
                    _ms.Seek(0, SeekOrigin.Begin)
                    ' Image.FromStream needs its stream to stay open. Copying into a new Bitmap
                    ' gives an image that no longer depends on the stream, so both the temporary
                    ' image and the stream can be closed.
                    Using tmp As Image = Image.FromStream(_ms)
                        _img = New Bitmap(tmp)
                    End Using
                    Dim ix As Integer = ImageCollection1.Images.Add(_img)
                    ImageCollection1.Images.InnerImages(ix).Name = iel.ImageName
                    _ms.Close()
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Next

    End Sub

End Class
