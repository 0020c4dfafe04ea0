''' <summary>
''' Contract for sending one notify message described by a NotifyMSGInfo.
''' </summary>
Public Interface INotifySender
    Sub SendMessage(ByVal NotifyInfo As NotifyMSGInfo)
End Interface
