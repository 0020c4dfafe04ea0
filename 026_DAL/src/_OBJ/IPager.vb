' Paging contract whose overloads build and send a page to a UserAvailable from an escalation and
' message, a plain string or a CustomMessage, or send a message to a ServiceDevice.
Namespace OBJ
Partial Public Interface IPager
    Sub BuildandPage(ByVal esc As Escalation, ByVal ua As UserAvailable, cm As CurrentMessage)
    Sub BuildandPage(ByVal ua As UserAvailable, ByVal msgstring As String, ByVal msgoutType As NMApp.OutMessageType)
    Sub BuildandPage(ByVal csm As CustomMessage, ByVal ua As UserAvailable)
    Sub BuildandPage(esc As Escalation, ua As UserAvailable, cm As CurrentMessage, msgoutType As NMApp.OutMessageType)
    Sub BuildandPage(ByVal sd As ServiceDevice, ByVal msg As String, target As NMApp.ConnectionTargets)
End Interface
End Namespace
