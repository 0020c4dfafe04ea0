' Wraps a named pipe behind the IStream, IClientStream and IServerStream interfaces. Streampipe
' holds the one PipeStream that every member here uses and forwards reads, close and connection
' state to it. The client and server subclasses fill that stream only through their Init methods,
' so Init has to run before any other member. On the server side the order is Init, then
' BeginConnection, then EndConnection from its callback, then reads.
Imports System.IO.Pipes
Imports System.Security.Principal
Imports CR.Bytes
Namespace ResultBased.StreamObjects
''' <summary>
''' This class overrides measns for clientstream for pipes
''' </summary>

Public Class Streampipe
    Implements IStream
    ''' <summary>
    ''' Stays Nothing until a subclass Init stores a stream through its Listener or PipeClient
    ''' property; both properties cast this same field.
    ''' </summary>
    Protected _Pipestream As PipeStream

    Public ReadOnly Property IsConnected As Boolean Implements IStream.IsConnected
        Get
          Return  _Pipestream.IsConnected
        End Get
    End Property

    Public Sub Close() Implements IStream.Close
        _Pipestream.Close()
    End Sub

    Public Function EndRead(ar As IAsyncResult) As Integer Implements IStream.EndRead
        Return Me._Pipestream.EndRead(ar)
    End Function

    Public Function BeginRead(ba As ByteAppender, offset As Integer, asc As AsyncCallback, state As Object) As IAsyncResult Implements IStream.BeginRead
        ' Reads from index 0 of ba.Buff for up to ba.Length bytes and hands ba itself to the
        ' callback as AsyncState, so the count from EndRead says how many leading bytes of ba are
        ' new.
        Return Me._Pipestream.BeginRead(ba.Buff, 0, ba.Length, asc, ba)
    End Function
End Class

Public Class StreamPipeClient
    Inherits Streampipe
    Implements IClientStream

    Protected Property PipeClient As NamedPipeClientStream
        Get
            Return CType(Me._Pipestream, NamedPipeClientStream)
        End Get
        Set(value As NamedPipeClientStream)
            Me._Pipestream = value
        End Set
    End Property

    ''' <summary>
    '''  This is connected straight after init, so this does notthing
    ''' </summary>
    ''' <param name="timeout"></param>
    Public Sub Connect(timeout As Integer) Implements IClientStream.Connect
    End Sub

    Public Sub BeginConnect(remoteport As Integer, asc As AsyncCallback, state As Object) Implements IClientStream.BeginConnect
    End Sub


    Public Function Init(sname As String, port As Integer, readlen As Integer) As Object Implements IClientStream.Init
        ' "." is the local machine, and the Asynchronous option is what lets BeginRead finish on a
        ' callback.
        PipeClient = New NamedPipeClientStream(".", sname, PipeDirection.InOut, PipeOptions.Asynchronous, TokenImpersonationLevel.Impersonation)
        Return PipeClient
    End Function
End Class

Public Class StreamPipeserver
    Inherits Streampipe
    Implements IServerStream


    Protected Property Listener As NamedPipeServerStream
        Get
            Return CType(Me._Pipestream, NamedPipeServerStream)
        End Get
        Set(value As NamedPipeServerStream)
            Me._Pipestream = value
        End Set
    End Property

    ''' <summary>
    ''' Drops the current client so the same server instance can wait for the next one with
    ''' BeginConnection.
    ''' </summary>
    Public Sub Disconnect() Implements IServerStream.Disconnect
        Me.Listener.Disconnect()
    End Sub

    Public Sub BeginConnection(asc As AsyncCallback, state As Object) Implements IServerStream.BeginConnection
        Me.Listener.BeginWaitForConnection(asc, state)
    End Sub

    Public Sub EndConnection(ar As IAsyncResult) Implements IServerStream.EndConnection
        Me.Listener.EndWaitForConnection(ar)
    End Sub

    Public Function Init(sname As String, port As Integer, readlen As Integer) As Object Implements IServerStream.Init
        Dim ps As New PipeSecurity
        ps.SetAccessRule(New PipeAccessRule("Administrators", PipeAccessRights.ReadWrite, Security.AccessControl.AccessControlType.Allow))
        ' With at most one instance, only one client is served at a time; readlen sets both buffer
        ' sizes, so 2000 gives 2000 bytes each way.
        Listener = New NamedPipeServerStream(sname, PipeDirection.InOut, 1, PipeTransmissionMode.Byte, PipeOptions.Asynchronous, readlen, readlen, ps)
        Return Listener
    End Function
End Class
End Namespace
