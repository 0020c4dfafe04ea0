Imports CompAPI.Database.DeserialObjects
Imports CompAPI.Database.LogicObjects

Namespace Database.DeserialObjects
Public Class ImageInfo
    Public imageType As String
    Public imagedata As String
    Public UniqueId As Long
    Public serr As String
    Public Path As String
    ''' <summary>
    ''' Takes the text before the first ';' (via FindBefore), splits it on '/' and keeps the second
    ''' segment as imageType. For a prefix of "data:image/png" that gives "png". With no '/' the
    ''' prefix is left as it is and imageType stays Nothing. imagedata is whatever
    ''' RemoveUptoIncluding returns for ','.
    ''' </summary>
    Sub New(str As String)
        Dim s As String = StringExtensions.FindBefore(str, ";"c)
        Dim arr() As String = s.Split("/"c)
        If arr.Count > 1 Then
            imageType = arr(1)
        End If
        imagedata = StringExtensions.RemoveUptoIncluding(str, ","c)
    End Sub


End Class
End Namespace
