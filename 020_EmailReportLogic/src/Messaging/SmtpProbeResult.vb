' Holds the outcome of an SMTP probe: success, the failing step, advertised and used auth
' mechanisms, TLS use and a transcript, with placeholder text until set.
Namespace Messaging
    Public Class SmtpProbeResult
        Public Success As Boolean
        Public FailedStep As String = ""
        Public AdvertisedAuth As String = "(none advertised)"
        Public UsedMechanism As String = "(none)"
        Public TlsUsed As Boolean
        Public Transcript As String = ""
        ''' <summary>
        ''' Gives a one-line status; on failure it adds the failed step and labels the mechanism as
        ''' the one tried.
        ''' </summary>
        ReadOnly Property Summary As String
            Get
                If Success Then
                    Return "Probe: SENT OK   (TLS=" & TlsUsed & ", auth=" & UsedMechanism & ", server AUTH: " & AdvertisedAuth & ")"
                Else
                    Return "Probe: FAILED at [" & FailedStep & "]   (TLS=" & TlsUsed & ", auth tried=" & UsedMechanism & ", server AUTH: " & AdvertisedAuth & ")"
                End If
            End Get
        End Property

    End Class
End Namespace
