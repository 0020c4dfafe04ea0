' Web connection settings, covering the authentication kind, credentials, URL, access token and a
' flag for asynchronous sending.
Imports TComSettings.Common

Namespace Web
''' <summary>
''' Numbering starts at 1, so an unassigned Authentications value of 0 matches no member.
''' </summary>
Public Enum Authentications
    None = 1
    Basic = 2
    Bearer = 3
    BuiltInServer = 4
End Enum

Public Interface IConnectionSettings
    Property AuthenticationType As Authentications
    Property DecryptedPassword As String
    Property Username As String
    Property URL As String
    Property AccessToken As String
    Property SendAsyncAwait As Boolean

End Interface
End Namespace
