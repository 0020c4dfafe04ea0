''' <summary>
''' One image offered by an image look-up (the notification groups screen binds its image picker
''' to this type): its key and the picture shown for it.
''' </summary>
Public Class ImageData
    Public Property ImageId As Integer
    Public Property ImagPic As Image
End Class
