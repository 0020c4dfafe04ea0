' Server side of IStream: initialise with name, port and read length, accept connections through a
' begin/end pair, and disconnect.
Namespace ResultBased
Public Interface IServerStream
    Inherits IStream

    Sub Disconnect()
    Sub EndConnection(ar As IAsyncResult)
    Sub BeginConnection(asc As AsyncCallback, state As Object)
    Function Init(sname As String, port As Integer, readlen As Integer)


End Interface
End Namespace
