' Declares the contract for decoding a message into a current-message object using a notification
' mapping.
Imports NMApp.MessageParts

Public Interface IDecoder

    Function Decode(ByVal msg As MessageBase) As DAL.OBJ.CurrentMessage
    Property MappingDictionary As INotificationDictionary
End Interface
