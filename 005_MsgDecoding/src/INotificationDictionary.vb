' Declares the contract for mapping a notification string to a notification type.
Imports NMApp.MessageParts
Public Interface INotificationDictionary
    Function GetNotificationType(ntstring As String) As NotificationTypes

End Interface
