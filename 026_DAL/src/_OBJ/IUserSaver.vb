Namespace OBJ
''' <summary>
''' Saves a user's state after a login status change, together with its message links.
''' </summary>
Public Interface IUserSaver
    Sub SaveUAFromLoginstatus(status As NMApp.Users.LoginStatus, ua As UserAvailable, ByVal usa As UserAvailUpdate, UacmList As List(Of UserAvailCM))
    Sub SaveRemovedFromCall(ByVal ua As UserAvailable)
End Interface
End Namespace
