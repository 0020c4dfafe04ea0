' Turns two-letter notification codes into notification types for callers that use
' INotificationDictionary. The table is filled in the constructor, and each instance has its own
' copy.
Imports MsgDecoding
Imports NMApp

Namespace PELNOLIN
Public Class NotificationDictionary
    Implements INotificationDictionary
    Dim dict As Dictionary(Of String, MessageParts.NotificationTypes)
    Public Sub New()
        dict = New Dictionary(Of String, MessageParts.NotificationTypes)
        dict.Add("aN", MessageParts.NotificationTypes.Accpt)
        dict.Add("aF", MessageParts.NotificationTypes.ARAccptRetFirE)
        dict.Add("vN", MessageParts.NotificationTypes.Void)
        dict.Add("vF", MessageParts.NotificationTypes.ARVoidRetFirE)
        dict.Add("eN", MessageParts.NotificationTypes.Enter)
        dict.Add("eF", MessageParts.NotificationTypes.EnterRetFirE)
        dict.Add("oN", MessageParts.NotificationTypes.Offline)
        dict.Add("oF", MessageParts.NotificationTypes.ARofflineRetFirE)
        dict.Add("rN", MessageParts.NotificationTypes.Recovery)
        dict.Add("rF", MessageParts.NotificationTypes.RecoveryRetFirE)
        dict.Add("lN", MessageParts.NotificationTypes.Low_Battery)
        dict.Add("lF", MessageParts.NotificationTypes.LowbattRetFirE)
    End Sub


    Public Function GetNotificationType(ByVal ntstring As String) As MessageParts.NotificationTypes Implements INotificationDictionary.GetNotificationType
        ' The lookup is case-sensitive, so "xN" or "an" returns -1 cast to the enum, and callers
        ' need to test for it. A Nothing code makes ContainsKey throw ArgumentNullException.
        If dict.ContainsKey(ntstring) Then Return dict(ntstring) Else Return -1
    End Function

End Class

End Namespace
