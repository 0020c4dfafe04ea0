' Encrypts and decrypts strings with the site name as key material. The site name is read from the
' database by the first instance constructed and cached in a shared field for all later ones.
' Decryption picks a format from the shape of the input: a 50-character input goes to
' BackwardsCompat, and other input goes to the external decryption routine.
Imports DORMERIX.Encryption
Namespace Encryption
Public Class NMEncrypter
    ''' <summary>
    ''' Shared across instances. An empty value means it is not loaded yet, so the database is read
    ''' only until one load succeeds.
    ''' </summary>
    Private Shared _sitename As String = ""
    Public Sub New()
        If _sitename = "" Then
            Dim SI As DAL.OBJ.SiteInfo = DAL.OBJ.SiteInfo.DB.GetSiteInfo
            _sitename = SI.SiteName
        End If
    End Sub

    Public Function EncryptAsBytes(str As String) As Byte()
        Dim temp As String = ""
        Return CodeEx.Encryption.MarCrypt.EncryptAsByte(str, temp, _sitename)
    End Function
    ''' <summary>
    ''' Base64 of the same bytes EncryptAsBytes returns, so DecrypttoString(String) can decode it
    ''' again.
    ''' </summary>
    Public Function EncryptAsString(str As String) As String
        Dim temp As String = ""
        Return Convert.ToBase64String(CodeEx.Encryption.MarCrypt.EncryptAsByte(str, temp, _sitename))
    End Function
    ''' <summary>
    ''' The bytes are read as ASCII only to test for the 50-character legacy form.
    ''' </summary>
    Public Function DecrypttoString(ByteArray() As Byte) As String

        Dim str As String = System.Text.Encoding.ASCII.GetString(ByteArray)
        If str.Length = 50 Then

            'backwards compatible versions
            Dim bwc As New BackwardsCompat
            Dim dcstr As String = bwc.DecryptByteString(str)
            Return dcstr

        Else
            Dim temp As String = ""
            Return CodeEx.Encryption.MarCrypt.DecryptasString(ByteArray, temp, _sitename)
        End If
    End Function

    ''' <summary>
    ''' Nothing or empty gives "". Otherwise a 50-character input takes the legacy path. Input that
    ''' decodes from Base64 to exactly 256 bytes is decrypted as bytes. Any other input, including a
    ''' failed Base64 decode (which is swallowed), is passed to the string form of the decryption.
    ''' </summary>
    Public Function DecrypttoString(str As String) As String
        If str Is Nothing OrElse str = "" Then
            Return ""
        End If
        If str.Length = 50 Then

            'backwards compatible versions
            Dim bwc As New BackwardsCompat
            Dim dcstr As String = bwc.DecryptByteString(str)
            Return dcstr

        Else
            Dim ba() As Byte
            Try
                ba = Convert.FromBase64String(str)
                If ba.Length = 256 Then
                    Dim temp As String = ""
                    Return CodeEx.Encryption.MarCrypt.DecryptasString(ba, temp, _sitename)

                End If
            Catch : End Try

            Dim temp2 As String = ""
            Return CodeEx.Encryption.MarCrypt.DecryptasString(str, temp2, _sitename)
        End If
    End Function
End Class
End Namespace
