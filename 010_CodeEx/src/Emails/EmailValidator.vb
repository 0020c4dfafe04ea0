Imports System.Text.RegularExpressions
Namespace Emails
''' <summary>
''' Checks the form of an e-mail address before a message is sent to it.
''' </summary>
Public Class EmailValidator
    Private Shared ReadOnly _rx As New Regex("^[^@\s]+@[^@\s]+\.[^@\s.]+$")

    ''' <summary>
    ''' True for one address of the form name@domain.tld, with no spaces and one @. Leading and
    ''' trailing spaces are ignored; Nothing or "" is not valid.
    ''' </summary>
    Public Shared Function ValidateAddress(email As String) As Boolean
        If email Is Nothing Then Return False
        Return _rx.IsMatch(email.Trim)
    End Function
End Class
End Namespace
