Imports NMApp
Imports Xunit

''' <summary>
''' The start-up gate (frmMain: a result above 3 ends the program, except WEBREGOK) and the service
''' (SiteNotRegistered and RegistrationFileFail stop it) read RegistrationResult under several names;
''' the licence results must keep landing on the side that stops.
''' </summary>
Public Class RegistrationResultTests
    <Fact>
    Public Sub FailedExpiredBackdatedOrUnreadableLicenceStaysAboveThree()
        For Each r In {RegistrationResult.Rejection, RegistrationResult.backdateingRejection, RegistrationResult.CannotInitialise,
                       RegistrationResult.SiteNotRegistered, RegistrationResult.RegistrationFileFail, RegistrationResult.ConnectionFailure}
            Assert.True(r > 3 AndAlso r <> RegistrationResult.WEBREGOK, r.ToString())
        Next
        Assert.Equal(RegistrationResult.Expired_Beyond_Grace_Period, RegistrationResult.Rejection)
        Assert.Equal(RegistrationResult.Registration_File_Error, RegistrationResult.CannotInitialise)
        Assert.Equal(RegistrationResult.Date_Moved_Forward, RegistrationResult.backdateingRejection)
        For Each r In {RegistrationResult.OK, RegistrationResult.NotifyWarning, RegistrationResult.NotifyFailure}
            Assert.True(r <= 3, r.ToString())
        Next
    End Sub
End Class
