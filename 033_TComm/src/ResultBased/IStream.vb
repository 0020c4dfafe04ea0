' Shared stream contract: an asynchronous read into a ByteAppender as a begin/end pair, plus close
' and connection state.
Namespace ResultBased
Public Interface IStream
    Function EndRead(ar As IAsyncResult) As Integer
    Function BeginRead(ba As CR.Bytes.ByteAppender, offset As Integer, asc As AsyncCallback, state As Object) As IAsyncResult

    Sub Close()
    ReadOnly Property IsConnected As Boolean


End Interface
End Namespace
