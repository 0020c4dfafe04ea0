' Message handler with a text overload and a byte-buffer overload, each returning a reply of the
' same kind.
Namespace Common
Public Interface IOldMessageHandler
    Function HandleMessage(str As String) As String

    Function HandleMessage(buff As Byte(), bytesread As Integer) As Byte()

End Interface
End Namespace
