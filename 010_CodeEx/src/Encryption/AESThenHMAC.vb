Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Encryption
''' <summary>
''' Authenticated encryption of a string: AES-256-CBC with a random IV, then HMAC-SHA256 over IV and
''' cipher text. The result is Base64 of IV + cipher text + tag, so it is plain ASCII (MarCrypt
''' stores it one character per byte). Both keys are 32 bytes.
''' </summary>
Public Class AESThenHMAC
    Private Const BLOCKBYTES As Integer = 16
    Private Const TAGBYTES As Integer = 32

    ''' <summary>
    ''' Returns "" and sets serr when the text or a key is unusable.
    ''' </summary>
    Public Shared Function SimpleEncrypt(secretMessage As String, cryptKey As Byte(), authKey As Byte(), ByRef serr As String) As String
        Try
            Dim plain = Encoding.UTF8.GetBytes(secretMessage)
            Using aes As New AesManaged With {.KeySize = 256, .BlockSize = 128, .Mode = CipherMode.CBC, .Padding = PaddingMode.PKCS7}
                aes.Key = cryptKey
                aes.GenerateIV()
                Dim cipher As Byte()
                Using enc = aes.CreateEncryptor(), ms As New MemoryStream
                    Using cs As New CryptoStream(ms, enc, CryptoStreamMode.Write)
                        cs.Write(plain, 0, plain.Length)
                    End Using
                    cipher = ms.ToArray
                End Using
                Using ms As New MemoryStream
                    ms.Write(aes.IV, 0, aes.IV.Length)
                    ms.Write(cipher, 0, cipher.Length)
                    Using hm As New HMACSHA256(authKey)
                        Dim tag = hm.ComputeHash(ms.ToArray)
                        ms.Write(tag, 0, tag.Length)
                    End Using
                    Return Convert.ToBase64String(ms.ToArray)
                End Using
            End Using
        Catch ex As Exception
            serr = ex.Message
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing and sets serr when the text is not Base64, too short, or its tag does not
    ''' match (wrong key or changed data).
    ''' </summary>
    Public Shared Function SimpleDecrypt(encryptedMessage As String, cryptKey As Byte(), authKey As Byte(), ByRef serr As String) As String
        Try
            Dim all = Convert.FromBase64String(encryptedMessage)
            If all.Length < BLOCKBYTES * 2 + TAGBYTES Then
                serr = "encrypted message too short"
                Return Nothing
            End If
            Dim bodylen = all.Length - TAGBYTES
            Dim sentTag(TAGBYTES - 1) As Byte
            Array.Copy(all, bodylen, sentTag, 0, TAGBYTES)
            Dim calcTag As Byte()
            Using hm As New HMACSHA256(authKey)
                calcTag = hm.ComputeHash(all, 0, bodylen)
            End Using
            ' Every byte is compared, so the time taken does not tell where a forged tag differs.
            Dim diff As Integer = 0
            For i = 0 To TAGBYTES - 1
                diff = diff Or (sentTag(i) Xor calcTag(i))
            Next
            If diff <> 0 Then
                serr = "authentication failed"
                Return Nothing
            End If
            Using aes As New AesManaged With {.KeySize = 256, .BlockSize = 128, .Mode = CipherMode.CBC, .Padding = PaddingMode.PKCS7}
                aes.Key = cryptKey
                Dim iv(BLOCKBYTES - 1) As Byte
                Array.Copy(all, iv, BLOCKBYTES)
                aes.IV = iv
                Using dec = aes.CreateDecryptor()
                    Dim plain = dec.TransformFinalBlock(all, BLOCKBYTES, bodylen - BLOCKBYTES)
                    Return Encoding.UTF8.GetString(plain)
                End Using
            End Using
        Catch ex As Exception
            serr = ex.Message
            Return Nothing
        End Try
    End Function
End Class
End Namespace
