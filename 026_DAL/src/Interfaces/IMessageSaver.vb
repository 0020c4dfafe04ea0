' Persistence contract for current messages: saving them with their UserAvailCM links,
' escalations, removals by CMRemove or by message, and user-available status and call counts.
Imports DAL.OBJ

Namespace Interfaces
    Public Interface IMessageSaver
        Sub SaveMessage(ByVal cm As OBJ.CurrentMessage, ByVal lstUacm As List(Of UserAvailCM))

        Sub SaveEscalation(ByVal cm As OBJ.CurrentMessage)
        Sub DeleteCMR(cmr As CMRemove)
        Sub DeleteCMR(deletecm As OBJ.CurrentMessage)
        Sub OnMessageRemoved(cm As OBJ.CurrentMessage, ByRef serr As String)
        Sub SaveUserAvailableIMStatus(ua As UserAvailable)
        Sub UpdateCallsReceivedandSave(ua As UserAvailable)

    End Interface
End Namespace
