Imports CodeEx.Emails
Imports Xunit

''' <summary>
''' Direct e-mail targets are checked before a message is sent to them.
''' </summary>
Public Class EmailValidatorTests
    <Fact>
    Public Sub ValidateAddress_AcceptsOneAddressOnly()
        Assert.True(EmailValidator.ValidateAddress(" duty.manager@venue.com.au "))
        Assert.False(EmailValidator.ValidateAddress("duty.manager@venue"))
        Assert.False(EmailValidator.ValidateAddress("a@b.com;c@d.com"))
        Assert.False(EmailValidator.ValidateAddress("duty manager@venue.com"))
        Assert.False(EmailValidator.ValidateAddress(Nothing))
    End Sub
End Class
