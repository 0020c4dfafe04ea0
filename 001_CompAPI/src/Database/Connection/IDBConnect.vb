' Declares read-write database name, user id, password and server name settings as one connection
' contract.
Namespace Database.Connection
    Public Interface IDBConnect
        Property Database() As String
        Property UserId() As String
        Property Password() As String
        Property ServerName As String

    End Interface
End Namespace
