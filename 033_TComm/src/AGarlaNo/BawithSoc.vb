Imports System.Net.Sockets
Imports CR.Bytes

Namespace AGarlaNo
    ''' <summary>
    ''' A byte buffer that travels with the socket it was read from or is to be written to, the count
    ''' of that read or write, whether a reply is awaited, and how the last action ended.
    ''' </summary>
    Public Class BawithSoc
        Inherits ByteAppender

        Public Soc As Socket
        Public ReadWritelen As Integer
        Public awaitreply As Boolean
        Public Result As ResultType = ResultType.OK

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(len As Integer)
            MyBase.New(len)
        End Sub

        Public Sub New(msg As String)
            MyBase.New(msg)
        End Sub

        ''' <summary>
        ''' Copies the bytes into a new buffer; the socket and reply flag come along from another
        ''' BawithSoc.
        ''' </summary>
        Public Sub New(ba As ByteAppender)
            MyBase.New(CType(ba.Buff.Clone(), Byte()))
            Dim bas = TryCast(ba, BawithSoc)
            If bas IsNot Nothing Then
                Soc = bas.Soc
                awaitreply = bas.awaitreply
            End If
        End Sub

        ''' <summary>
        ''' Completes a receive started on Soc into this buffer, cuts the buffer to the bytes read
        ''' and returns their count.
        ''' </summary>
        Public Function EndReceive(ar As IAsyncResult) As Integer
            ReadWritelen = Soc.EndReceive(ar)
            If ReadWritelen > 0 Then
                Cut(ReadWritelen)
                Result = ResultType.OK
            Else
                Result = ResultType.ZeroReadWrite
            End If
            Return ReadWritelen
        End Function

        Public Function getremoteipstring() As String
            Return Sock.IPFunctions.GetRemoteEndpointString(Soc)
        End Function
    End Class
End Namespace
