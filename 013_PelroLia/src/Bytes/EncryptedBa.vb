Namespace Bytes
    ''' <summary>
    ''' File data as the upgrade server sends it: 256-byte blocks, each scrambled with the 256-byte
    ''' position table of CodeEx's MarCrypt (byte i of the plain block stands at position table(i)).
    ''' FileClient.FileBytes collects the blocks, decrypts each whole block and cuts the padding of
    ''' the last one.
    ''' </summary>
    Public Class EncryptedBa
        Inherits CR.Bytes.ByteAppender

        ''' <summary>
        ''' Restores a whole 256-byte block in place; a shorter buffer is left as it is.
        ''' </summary>
        Public Sub Decrypt()
            If Length <> 256 Then Return
            Dim table = CodeEx.Encryption.MarCrypt.getRand256Bytes()
            Dim plain(255) As Byte
            For i = 0 To 255
                plain(i) = Buff(table(i))
            Next
            Buff = plain
        End Sub

        ''' <summary>
        ''' Takes the first len bytes off the front, as a new t; the rest stays.
        ''' </summary>
        Public Overloads Function RemoveStart1(Of t As {CR.Bytes.ByteAppender, New})(len As Integer) As t
            Dim first As New t
            first.Append(MyBase.RemoveStart1(len).Buff)
            Return first
        End Function
    End Class
End Namespace
