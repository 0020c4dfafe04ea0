' Contract exposing a read-only list of UserAvailable entries.
Imports DAL.OBJ

Namespace Interfaces
    Public Interface IUserList

        ReadOnly Property UserList() As List(Of UserAvailable)
    End Interface

End Namespace
