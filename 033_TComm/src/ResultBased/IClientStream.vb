' Client side of IStream: adds initialisation with address, port and read length, plus synchronous
' or callback-based connecting.
Namespace ResultBased
Public Interface IClientStream
    Inherits IStream

    Sub BeginConnect(remoteport As Integer, asc As AsyncCallback, state As Object)
    Sub Connect(timeout As Integer)
    Function Init(AddressName As String, port As Integer, readlen As Integer)
End Interface
End Namespace
