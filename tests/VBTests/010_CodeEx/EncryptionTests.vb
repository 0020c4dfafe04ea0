Imports CodeEx.Encryption
Imports Xunit

''' <summary>
''' The encryption behind the registry settings and the site data: MarCrypt (AES then HMAC inside
''' a scrambled 256-byte block), NonSiteencrypter and FancyCrypt.
''' </summary>
Public Class EncryptionTests

    ''' <summary>
    ''' Without a site key the cipher is always a 256-byte block; with a key it decrypts only when
    ''' the same key is given.
    ''' </summary>
    <Fact>
    Public Sub MarCrypt_RoundTripsWithAndWithoutSiteKey()
        Dim serr As String = ""
        Dim plain = MarCrypt.EncryptAsByte("s3cret pass", serr)
        Assert.Equal(256, plain.Length)
        Assert.Equal("s3cret pass", MarCrypt.DecryptasString(plain, serr))

        Dim keyed = MarCrypt.EncryptAsByte("s3cret pass", serr, "Venue One")
        Assert.Equal("s3cret pass", MarCrypt.DecryptasString(keyed, serr, "Venue One"))
        ' A successful keyed round trip leaves the error text empty.
        Assert.Equal("", serr)
    End Sub

    <Fact>
    Public Sub MarCrypt_WrongSiteKeyOrChangedBytesDoNotDecrypt()
        Dim serr As String = ""
        Dim keyed = MarCrypt.EncryptAsByte("s3cret pass", serr, "Venue One")
        ' The test only requires that the wrong key does not produce the plaintext; the result may
        ' be Nothing or other text.
        Assert.NotEqual("s3cret pass", MarCrypt.DecryptasString(keyed, serr, "Venue Two"))

        Dim serr2 As String = ""
        Dim plain = MarCrypt.EncryptAsByte("s3cret pass", serr2)
        ' Any Byte value from 0 to 255 is a valid index into the 256-byte block.
        Dim i = MarCrypt.getRand256Bytes()(0)
        ' Setting 65, or 66 when the byte already holds 65, makes sure the byte really changes.
        plain(i) = CByte(If(plain(i) = 65, 66, 65))
        ' A changed byte makes decryption return Nothing instead of text.
        Assert.Null(MarCrypt.DecryptasString(plain, serr2))
    End Sub

    <Fact>
    Public Sub MarCrypt_StringFormRoundTrips()
        ' Each pass encrypts again with a new error string, and all twenty string round trips must
        ' succeed.
        For i = 1 To 20
            Dim serr As String = ""
            Dim text = MarCrypt.EncryptAsString("s3cret pass", serr, "Venue One")
            Assert.Equal("s3cret pass", MarCrypt.DecryptasString(text, serr, "Venue One"))
        Next
    End Sub

    <Fact>
    Public Sub NonSiteencrypter_RoundTripsBytes()
        Dim enc As New NonSiteencrypter
        Dim bytes = enc.EncryptAsBytes("PasswordV8 value")
        Assert.Equal("PasswordV8 value", enc.DecryptBytestoString(bytes))
    End Sub

    <Fact>
    Public Sub FancyCrypt_RoundTripsTextLongerThanOneBlock()
        Dim text = New String("x"c, 200) & "end"
        Dim enc = FancyCrypt.EncryptStringToBytes(text, "Password")
        ' The text is 200 "x" characters plus "end", 203 characters in all, and the test expects
        ' exactly two encrypted blocks of MAXENCRYPTEDBYTES each.
        Assert.Equal(2 * FancyCrypt.MAXENCRYPTEDBYTES, enc.Length)
        Assert.Equal(text, FancyCrypt.DecryptAsString(enc, "Password"))
        ' The overload without a password must also round trip text longer than one block.
        Assert.Equal(text, FancyCrypt.DecryptAsString(FancyCrypt.EncryptStringToBytes(text)))
    End Sub
End Class
