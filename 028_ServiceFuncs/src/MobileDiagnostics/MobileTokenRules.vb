Namespace MobileDiagnostics

  '''<summary>
  ''' The rules a stored Firebase token has to obey before it is used.
  ''' </summary>
  Public Class MobileTokenRules

    '''<summary>
    ''' The shortest string that could plausibly be an FCM token. Real ones run to
    ''' several hundred characters; anything under this is a typo, a half-copied value,
    ''' or a placeholder.
    ''' </summary>
    Public Const MinPlausibleLength As Integer = 20

    '''<summary>True if the token would be safe to stuff into a heartbeat today.</summary>
    Public Shared Function IsUsable(token As String) As Boolean
      Return ProblemWith(token) = ""
    End Function

    '''<summary>Why a token is unusable, or "" if it is usable.</summary>
    Public Shared Function ProblemWith(token As String) As String
      ' Nothing and whitespace-only are treated alike, before the trim comparison, so blank input
      ' reports "no token stored" rather than "whitespace".
      If token Is Nothing OrElse token.Trim() = "" Then Return "no token stored"
      If token <> token.Trim() Then Return "token has leading or trailing whitespace"

      For Each c In token
        ' Covers every character below U+0020, including tab, CR and LF; the first offending
        ' character decides the message.
        If c < " "c Then Return "token contains a control character"
        'A quote or backslash in a token breaks the JSON heartbeat sent for every device.
        If c = ControlChars.Quote OrElse c = "\"c Then Return "token contains a quote or backslash - this breaks the heartbeat JSON for every device"
        If c = " "c Then Return "token contains a space"
      Next

      ' Length is checked last, so a short token that also has a bad character reports the
      ' character.
      If token.Length < MinPlausibleLength Then
        Return "token is only " & token.Length & " characters - too short to be an FCM token"
      End If

      Return ""
    End Function

    '''<summary>Show a token without exposing the whole thing.</summary>
    Public Shared Function Mask(token As String) As String
      If token Is Nothing OrElse token = "" Then Return "(empty)"
      ' Up to 12 characters shows only stars, because showing 6 plus 4 would reveal most of it. A
      ' 30-character token shows its first 6, "...", its last 4 and "(30 chars)".
      If token.Length <= 12 Then Return New String("*"c, token.Length) & " (" & token.Length & " chars)"
      Return token.Substring(0, 6) & "..." & token.Substring(token.Length - 4) & " (" & token.Length & " chars)"
    End Function

  End Class

End Namespace
