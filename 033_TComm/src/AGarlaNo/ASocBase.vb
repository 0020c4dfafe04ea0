Imports System.Net.Sockets
Imports DebugSettings

Namespace AGarlaNo
    ''' <summary>
    ''' What the socket server and the socket clients share: the settings, logging, the timed send
    ''' and the receive loop, which hands every read to OnReceiveBytes and sends back any reply it
    ''' returns. The IP helpers are inherited so the servers and their holders can call them by name.
    ''' </summary>
    Public MustInherit Class ASocBase
        Inherits Sock.IPFunctions

        Protected _settings As TComSettings.Sock.ISockSettings
        Protected _isExternalClose As Boolean
        Private _debugger As IDebugBase

        Public Property LogReadandWrite As Boolean

        Protected Sub New(settings As TComSettings.Sock.ISockSettings)
            _settings = settings
        End Sub

        ''' <summary>
        ''' Handles bytes read from a socket; a non-Nothing reply is sent back on that socket.
        ''' </summary>
        Public MustOverride Function OnReceiveBytes(ba As BawithSoc) As BawithSoc
        Public MustOverride Function Connect() As Boolean
        Public MustOverride Sub Close()
        Public MustOverride ReadOnly Property IsConnectedandRunning As Boolean

        ''' <summary>
        ''' Closes the socket that failed; Nothing stands for the connection as a whole.
        ''' </summary>
        Protected MustOverride Sub OnSocketFailed(soc As Socket)

        ''' <summary>
        ''' The debugger set here, else the current one.
        ''' </summary>
        Public Overridable Property Debugger As IDebugBase
            Get
                If _debugger IsNot Nothing Then Return _debugger
                Return ADebug.DebugBase.Current
            End Get
            Set(value As IDebugBase)
                _debugger = value
            End Set
        End Property

        Public ReadOnly Property Name As String
            Get
                Return If(_settings?.Name, "")
            End Get
        End Property

        Protected Function GetReceiveBufflen() As Integer
            If _settings Is Nothing OrElse _settings.ReceiveBuffLen <= 0 Then Return 2000
            Return _settings.ReceiveBuffLen
        End Function

        Protected Function GetTimeoutMS() As Integer
            If _settings Is Nothing OrElse _settings.TimeoutMS <= 0 Then Return 10000
            Return _settings.TimeoutMS
        End Function

        Public Sub LogMe(msg As String)
            Debugger?.DebugWrite(Name & " " & msg)
        End Sub

        Protected Overridable Sub Logex(preamble As String, ex As Exception, Optional ba As BawithSoc = Nothing)
            ' Exceptions after a Close come from the closed sockets and are not logged.
            If Not _isExternalClose Then Debugger?.WriteEX(Name & " " & preamble, ex)
            OnSocketFailed(ba?.Soc)
        End Sub

        Protected Overridable Sub Handlefail(ba As BawithSoc, msg As String)
            LogMe(msg & " failed " & If(ba Is Nothing, "", ba.Result.ToString()))
            OnSocketFailed(ba?.Soc)
        End Sub

        ''' <summary>
        ''' Sends ba on ba.Soc, waiting at most TimeoutMS. The count goes to ReadWritelen; a timeout
        ''' or a zero-byte write fails the socket.
        ''' </summary>
        Public Overridable Function SendBuff(ba As BawithSoc) As BawithSoc
            If ba Is Nothing OrElse ba.Soc Is Nothing Then Return Nothing
            With ba
                Try
                    Dim ar As IAsyncResult = .Soc.BeginSend(.Buff, 0, .Length, SocketFlags.None, Nothing, Nothing)
                    If ar.AsyncWaitHandle.WaitOne(GetTimeoutMS(), False) Then
                        .ReadWritelen = .Soc.EndSend(ar)
                        If .ReadWritelen > 0 Then
                            .Result = ResultType.OK
                            If LogReadandWrite Then LogMe("sent " & .GetCPlusPlusString)
                        Else
                            .Result = ResultType.ZeroReadWrite
                            Handlefail(ba, "SendBuff")
                        End If
                    Else
                        .Result = ResultType.Timeout
                        Handlefail(ba, "SendBuff")
                    End If
                Catch ex As Exception
                    Logex("SendBuff", ex, ba)
                End Try
            End With
            Return ba
        End Function

        ''' <summary>
        ''' Starts one read of up to ReceiveBuffLen bytes on soc; cb gets a BawithSoc as AsyncState.
        ''' </summary>
        Protected Overridable Sub StartReceive(soc As Socket, cb As AsyncCallback)
            Dim ba As New BawithSoc(GetReceiveBufflen())
            ba.Soc = soc
            Try
                soc.BeginReceive(ba.Buff, 0, ba.Length, SocketFlags.None, cb, ba)
            Catch ex As Exception
                Logex("StartReceive", ex, ba)
            End Try
        End Sub

        ''' <summary>
        ''' Completes a read started by StartReceive, passes the bytes to OnReceiveBytes, sends any
        ''' reply and starts the next read. A zero-byte read means the peer closed.
        ''' </summary>
        Protected Overridable Sub ReadCallback(ar As IAsyncResult)
            Dim ba As BawithSoc = CType(ar.AsyncState, BawithSoc)
            Try
                If ba.EndReceive(ar) = 0 Then
                    Handlefail(ba, "Read")
                    Return
                End If
                If LogReadandWrite Then LogMe("received " & ba.GetCPlusPlusString)
                Dim reply As BawithSoc = OnReceiveBytes(ba)
                If reply IsNot Nothing Then
                    If reply.Soc Is Nothing Then reply.Soc = ba.Soc
                    SendBuff(reply)
                End If
                If ba.Soc.Connected Then StartReceive(ba.Soc, AddressOf ReadCallback)
            Catch ex As Exception
                Logex("ReadCallback", ex, ba)
            End Try
        End Sub

        Protected Shared Sub CloseSocket(soc As Socket)
            If soc Is Nothing Then Return
            Try
                If soc.Connected Then soc.Shutdown(SocketShutdown.Both)
            Catch
            End Try
            soc.Close()
        End Sub
    End Class
End Namespace
