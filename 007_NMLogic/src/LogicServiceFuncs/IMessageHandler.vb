' Handles a received byte buffer of the given length and returns a ByteAppender.
Namespace LogicServiceFuncs
Public Interface IMessageHandler

    Function HandleMessage(ba As CR.Bytes.ByteAppender, BytesRecieved As Integer) As CR.Bytes.ByteAppender
End Interface
End Namespace
