Namespace OBJ
''' <summary>
''' Saves a user's state after a login status change, together with its message links.
''' </summary>
Public Interface IUserSaver
    ''' <summary>
    ''' Receives the new login status, the user, its update record and the list of message links
    ''' together, so one implementation call can store them all.
    ''' </summary>
    Sub SaveUAFromLoginstatus(status As NMApp.Users.LoginStatus, ua As UserAvailable, ByVal usa As UserAvailUpdate, UacmList As List(Of UserAvailCM))
    Sub SaveRemovedFromCall(ByVal ua As UserAvailable)
    Sub SaveConnectionStatus(nmcon As NMConnection, stat As NMApp.Devices.ActionResult)
    Sub SaveUaDevices(ua As UserAvailable)
    ''' <summary>
    ''' The three lists are separate parameters, and nothing in this signature requires their
    ''' lengths or order to match.
    ''' </summary>
    Sub SaveBreakSPendingandRealloc(UAUlst As List(Of UserAvailUpdate), lstUa As List(Of UserAvailable), UacmList As List(Of UserAvailCM))
    Sub LoggoutUserNoUserParent(uau As UserAvailUpdate)
    Sub LogoutUAUorPending(nmu As NMUser, status As NMApp.Users.LoginStatus)
    Sub SaveCMonGetUserEscalate(cm As CurrentMessage, lst As List(Of UserAvailCM))
    ''' <summary>
    ''' Takes no arguments, so the implementation alone decides which messages are deleted.
    ''' </summary>
    Sub DeletAllMessagesonStartup()
    Sub DeletAllusersStartup()
    Sub SaveUserLoggedin(ua As UserAvailable, uau As UserAvailUpdate)
    Sub SaveBreakOverList(lstuaBreakEnd As List(Of UserAvailable))
    Sub SaveBreakOver(ua As UserAvailable)
    Sub SaveBreakOverUserNotFound(uau As UserAvailUpdate)
    Sub DeletAllmessages()
    ''' <summary>
    ''' Receives the user, message, message data and a single link in one call.
    ''' </summary>
    Sub SaveMessageandUserAfterClear(ua As UserAvailable, cm As CurrentMessage, md As MessageData, uacm As UserAvailCM)
    Sub SaveOnlineStatus(ua As UserAvailable)
End Interface
End Namespace
