Namespace Encryption
''' <summary>
''' The secrets of versions before the MarCrypt format: NMEncrypter hands every stored text of
''' exactly 50 characters here. That older cipher is not part of this code base, so such a value
''' cannot be read back: DecryptByteString says so instead of returning a wrong secret. Saving the
''' setting again stores it in the current format.
''' </summary>
Public Class BackwardsCompat
    Public Function DecryptByteString(str As String) As String
        Throw New NotSupportedException("This value is stored in the encryption of an earlier version, which this version cannot read; enter it again.")
    End Function
End Class
End Namespace
