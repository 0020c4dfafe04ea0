' Turns free-text error output from a Firebase push send into a Verdict. The Verdict holds a short
' code, a meaning and advice, plus flags saying whether the device token is unusable or the
' failure should pass on its own. Match lowercases the text once and then tests groups of
' substrings in a fixed order. The first group that hits decides the result, so the order of the
' blocks is part of the behaviour. Blank or unrecognised input gives Nothing.
Namespace MobileDiagnostics

    Public Class FcmErrorAdvice

        Public Shared Function Match(ByVal text As String) As Verdict
            ' Null, empty and whitespace-only text all return Nothing, the same as no match, so
            ' callers must be ready for a Nothing result.
            If text Is Nothing OrElse text.Trim() = "" Then
                Return Nothing
            End If

            ' The text is lowered once here and Has compares ordinally, so every needle below must
            ' be written in lowercase or it can never match.
            Dim t = text.ToLower()

            ' Tested first, so a text that also mentions another code still reports the sender
            ' mismatch.
            If Has(t, "sender_id_mismatch", "senderidmismatch", "mismatchsenderid") Then
                Return New Verdict With {
                    .Code = "SENDER_ID_MISMATCH",
                    .Meaning = "The token belongs to a different Firebase project.",
                    .TokenIsDead = True,
                    .Advice = "The app on this handset was built against a different Firebase project " &
                              "from the one the push server sends with, so Firebase refuses to deliver to " &
                              "it. Every other handset can be fine while this one never receives anything. " &
                              "Install the correct app build on the handset and re-register it."}
            End If

            ' The FirebaseProbe caller puts the extracted code in front of the body, so
            ' "UNREGISTERED ..." lowers to "unregistered ..." and lands here with TokenIsDead set.
            If Has(t, "unregistered", "notregistered", "requested entity was not found",
                   "registration-token-not-registered") Then
                Return New Verdict With {
                    .Code = "UNREGISTERED",
                    .Meaning = "Firebase no longer recognises this token.",
                    .TokenIsDead = True,
                    .Advice = "The token has been retired - the app was uninstalled or its data cleared, " &
                              "or the handset rotated the token (OS update, restore from backup) and " &
                              "SelbeNor still holds the old one. Sign out on the handset, de-allocate the " &
                              "device here, then sign in again to re-register."}
            End If

            If Has(t, "invalid_argument", "invalidargument", "invalidregistration", "invalid registration") Then
                Return New Verdict With {
                    .Code = "INVALID_ARGUMENT",
                    .Meaning = "Firebase rejected the token or the message as malformed.",
                    .TokenIsDead = True,
                    .Advice = "Usually a corrupted or truncated token in ServiceDevices.AppDeviceToken. " &
                              "Re-register the app on the handset to get a clean token."}
            End If

            ' Neither TokenIsDead nor Transient is set here or in the credential blocks below, so
            ' both stay False.
            If Has(t, "third_party_auth_error", "thirdpartyautherror") Then
                Return New Verdict With {
                    .Code = "THIRD_PARTY_AUTH_ERROR",
                    .Meaning = "Firebase could not authenticate to Apple's push service.",
                    .Advice = "This is an iOS handset and the APNs certificate or key in the Firebase " &
                              "console has expired or is missing. Android devices are unaffected, which is " &
                              "why only the iPhones stop working. Renew the APNs key in Firebase."}
            End If

            ' "too many" is a loose phrase: any text containing it is reported as a quota problem
            ' unless an earlier block already matched.
            If Has(t, "quota_exceeded", "quotaexceeded", "too many") Then
                Return New Verdict With {
                    .Code = "QUOTA_EXCEEDED",
                    .Meaning = "Sending rate limit hit.",
                    .Transient = True,
                    .Advice = "Too many messages to this device in too short a time. Check Multi Send Count " &
                              "on the connection and any escalation loop that might be firing repeatedly."}
            End If

            ' Checked after the token and auth-to-Apple blocks, so a body that names both, for
            ' example, UNREGISTERED and unavailable reports UNREGISTERED.
            If Has(t, "unavailable", "service_unavailable") Then
                Return New Verdict With {
                    .Code = "UNAVAILABLE",
                    .Meaning = "Firebase was temporarily unavailable.",
                    .Transient = True,
                    .Advice = "A transient Firebase outage or a network problem at the push server. The " &
                              "server retries automatically - only a concern if it is persistent."}
            End If

            If Has(t, "permission_denied", "permissiondenied") Then
                Return New Verdict With {
                    .Code = "PERMISSION_DENIED",
                    .Meaning = "The service account is not allowed to send messages.",
                    .Advice = "The service account in firebase-service-account-file.json has lost its " &
                              "Firebase Cloud Messaging permission, or was deleted in the Google Cloud " &
                              "console. This would stop ALL pushes, not just one handset."}
            End If

            If Has(t, "unauthenticated", "invalid_grant", "invalid jwt") Then
                Return New Verdict With {
                    .Code = "UNAUTHENTICATED",
                    .Meaning = "Firebase rejected the server's credentials.",
                    .Advice = "The service account key is invalid, revoked, or the server's clock is wrong " &
                              "(a JWT more than a few minutes out is refused). This would stop ALL pushes."}
            End If

            ' Catch-all for recognisable Firebase failures, placed last so that any specific code
            ' above wins over it.
            If Has(t, "firebaseexception", "firebasemessagingexception", "failed after retries") Then
                Return New Verdict With {
                    .Code = "FIREBASE ERROR",
                    .Meaning = "Firebase refused the send but did not give a code we recognise.",
                    .Advice = "Read the full line in the push server's PushSendLog for the exact message " &
                              "from Firebase."}
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Returns True on the first needle found anywhere in the lowered haystack and False when
        ''' none is found or no needles are passed. An empty needle would match any text, because
        ''' IndexOf of "" returns 0.
        ''' </summary>
        Private Shared Function Has(ByVal haystackLower As String, ByVal ParamArray needles As String()) As Boolean
            For Each n In needles
                If haystackLower.IndexOf(n, System.StringComparison.Ordinal) >= 0 Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Result of Match. The string properties default to "" and both flags default to False, so
        ''' a block that sets neither flag reports a failure that is neither fatal to the token nor
        ''' transient.
        ''' </summary>
        Public Class Verdict
            Public Property Code As String = ""
            Public Property Meaning As String = ""
            Public Property Advice As String = ""
            Public Property TokenIsDead As Boolean
            Public Property Transient As Boolean
        End Class

    End Class

End Namespace
