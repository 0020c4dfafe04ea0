' Sends a message either through a given connection to a pager address and name, or to an
' available user, and offers OpenAll and CloseAll.
Namespace LogicServiceFuncs

Public Interface IOutputConnectionGroup

    Function SendMessage(NMcon As DAL.OBJ.NMConnection, pageraddress As String, pagername As String, strmessage As String) As Boolean
    Function SendMessage(ua As DAL.OBJ.UserAvailable, msg As String) As Boolean
    Sub OpenAll()
    Sub CloseAll()
End Interface
End Namespace
