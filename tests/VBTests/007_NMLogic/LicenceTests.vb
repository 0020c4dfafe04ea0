Imports NMApp
Imports NMLogic.WelleRex
Imports Xunit

Namespace NMLogicTests

    ''' <summary>
    ''' The licence (.tec file) result the service, the main program and the clients start behind.
    ''' </summary>
    Public Class RegkeyResultTests

        Private Shared Function Result(months As Integer, start As Date, previousFile As Date, now As Date) As RegistrationResult
            Dim rv As New RegkeyResult.resultValues With {.numberofmonths = months, .Graceperiod = 14, .DateStart = start}
            Dim ts As New TecCreate.TimeHandler.Timestuff With {.dtCurrent = now,
                .PreviousDateStr = previousFile.ToString(GPI.Dates.Standard.AusLongDate, Globalization.CultureInfo.InvariantCulture)}
            Return rv.GetRegResult(ts, 30, now)
        End Function

        <Fact>
        Public Sub GetRegResult_ExpiryGraceWarningBackdatingAndForever()
            Dim start = #1/1/2026#
            ' 12 months from 1 Jan 2026: expires 1 Jan 2027, grace to 15 Jan, warning from 2 Dec 2026.
            Assert.Equal(RegistrationResult.OK, Result(12, start, #6/1/2026#, #6/1/2026#))
            Assert.Equal(RegistrationResult.NotifyWarning, Result(12, start, #12/10/2026#, #12/10/2026#))
            Assert.Equal(RegistrationResult.NotifyFailure, Result(12, start, #1/10/2027#, #1/10/2027#))
            Assert.Equal(RegistrationResult.Rejection, Result(12, start, #1/20/2027#, #1/20/2027#))
            ' The file's last date lies more than 21 days back: the clock was set back.
            Assert.Equal(RegistrationResult.backdateingRejection, Result(12, start, #5/1/2026#, #6/1/2026#))
            Assert.Equal(RegistrationResult.OK, Result(999, start, #1/1/2020#, #1/1/2040#))
        End Sub

    End Class

    ''' <summary>
    ''' The service asks for its licence result at start; a missing or unreadable file must stop it.
    ''' </summary>
    <Collection("DAL database")>
    Public Class TecCreateTests

        <Fact>
        Public Sub GetRegistrationResult_MissingOrUnreadableLicenceFile_FailsTheService()
            Dim reg As New Registry
            Dim f = IO.Path.Combine(IO.Path.GetTempPath(), "licence_" & Guid.NewGuid.ToString("N") & ".tec")
            reg.RegFilePathV8 = f
            reg.SaveOne("RegFilePathV8")
            Try
                Dim rb = TecCreate.Inst.GetRegistrationResult(Nothing, TecCreate.ResultTypes.FullService, True)
                Assert.Equal(RegistrationResult.RegistrationFileFail, rb.Result)
                IO.File.WriteAllBytes(f, Text.Encoding.ASCII.GetBytes(New String("x"c, 2000)))
                rb = TecCreate.Inst.GetRegistrationResult(Nothing, TecCreate.ResultTypes.FullService, True)
                Assert.Equal(RegistrationResult.RegistrationFileFail, rb.Result)
                Assert.NotEqual("", rb.SError)
            Finally
                IO.File.Delete(f)
            End Try
        End Sub

    End Class

End Namespace
