' User handler contract: removes users by update or by NMUser, returning a UserAvailable, and
' exposes integer-keyed zones and notify events, the user list, the saver and the pager.
Imports GPI.Server.Zone

Namespace OBJ
    Public Interface IUserhandler
        ReadOnly Property dictZone() As Dictionary(Of Integer, Zone)

        Function RemoveUser(ByVal uau As UserAvailUpdate) As DAL.OBJ.UserAvailable
        Function RemoveUserBYNMU(ByVal nmu As NMUser) As OBJ.UserAvailable
        Property Pager() As OBJ.IPager
        ReadOnly Property dictNE() As Dictionary(Of Integer, OBJ.NotifyEvent)
        ReadOnly Property UserSaver() As OBJ.IUserSaver
        ReadOnly Property UserList() As List(Of OBJ.UserAvailable)
    End Interface
End Namespace
