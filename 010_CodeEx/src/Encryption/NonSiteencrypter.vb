Namespace Encryption
''' <summary>
''' MarCrypt with its own keys only, not keyed by a site name: for machine settings read before
''' any site is known (RegLm, the compliance API's connection settings).
''' </summary>
Public Class NonSiteencrypter
    ''' <summary>
    ''' The error of the last call, "" when none.
    ''' </summary>
    Public serr As String = ""

    Public Function EncryptAsBytes(value As String) As Byte()
        serr = ""
        Return MarCrypt.EncryptAsByte(value, serr)
    End Function

    Public Function DecryptBytestoString(buff As Byte()) As String
        serr = ""
        Return MarCrypt.DecryptasString(buff, serr)
    End Function

    Public Function DecryptStringtoString(str As String) As String
        serr = ""
        Return MarCrypt.DecryptasString(str, serr)
    End Function
End Class
End Namespace
