' Sends and receives byte buffers over the TcpClient held by SimpleClientBase, turning each Begin
' call into a blocking wait of at most the configured TimeoutMS. Send can chain straight into
' TryReceive to read a reply, and TryReceive hands its completed result to EndReceive, which trims
' the buffer to the bytes that arrived. A timeout, a zero-byte transfer or an exception in Send or
' TryReceive goes through CloseReconnect, while exceptions inside the End methods only close the
' connection. Every failure path returns Nothing rather than throwing.
Imports CR.Bytes

Namespace Sock.Client
    Public Class SimpleAsyncClient

        Inherits SimpleClientBase

        ''' <summary>
        ''' Returns Nothing unless awaitreply is True and a reply arrives; the reply is read into a
        ''' fresh receive buffer, not into ba.
        ''' </summary>
        Public Function Send(ba As ByteAppender, Optional awaitreply As Boolean = False) As ByteAppender
            If _isclosed Then
                ADebug.DebugBase.Current?.DebugWrite("trying to send when not connected")
                Return Nothing
            End If

            If ba.Length = 0 Then
                ADebug.DebugBase.Current?.DebugWrite("trying to send zero bytes")
                Return Nothing
            End If
            Try
                Dim r = _TP.Client.BeginSend(ba.Buff, 0, ba.Length, Net.Sockets.SocketFlags.None, Nothing, Nothing)
                ' WaitOne returning False means the send did not finish within TimeoutMS; the
                ' connection is then dropped and a reconnect may start in the background.
                If r.AsyncWaitHandle.WaitOne(_settings.TimeoutMS, False) Then
                    Dim result = _TP.Client.EndSend(r)
                    If result = 0 Then
                        ADebug.DebugBase.Current?.DebugWrite("Sent zero bytes")
                        CloseReconnect()
                        ' Exit Function leaves the default Nothing as the result.
                        Exit Function
                    Else
                        If Logwrite Then ADebug.DebugBase.Current?.DebugWrite("sent: " & ba.GetCPlusPlusString)
                        If awaitreply Then Return TryReceive()
                    End If
                Else

                    ADebug.DebugBase.Current?.DebugWrite("Timeout on send")
                    CloseReconnect()
                End If

            Catch ex As Exception
                ADebug.DebugBase.Current?.WriteEX("", ex)
                CloseReconnect()
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Completion that expects AsyncState to be the ByteAppender being sent, since it is cast
        ''' and used for the log line; Send passes no state and completes through its own EndSend
        ''' call instead.
        ''' </summary>
        Overridable Function Endsend(asr As IAsyncResult) As Integer
            Dim ba = CType(asr.AsyncState, ByteAppender)
            Dim result As Integer
            Try
                result = _TP.Client.EndSend(asr)
                If result = 0 Then
                    ADebug.DebugBase.Current?.DebugWrite("Sent zero bytes")
                    CloseReconnect()
                Else
                    If Logwrite Then ADebug.DebugBase.Current?.DebugWrite("sent: " & ba.GetCPlusPlusString)
                End If
            Catch ex As Exception
                ADebug.DebugBase.Current?.WriteEX("", ex)
                InternalClose()
            End Try
            Return result
        End Function

        ''' <summary>
        ''' With baprev, new bytes are placed after baprev's existing content: for 10 prior bytes
        ''' and ReceiveBuffLen 1024 with createexttralen, the buffer is resized to 1034, Offset is
        ''' 10 and up to 1024 new bytes are read. Without createexttralen the total is
        ''' ReceiveBuffLen, so the room for new bytes shrinks by the prior length.
        ''' </summary>
        Public Function TryReceive(Optional baprev As ByteAppender = Nothing, Optional createexttralen As Boolean = True) As ByteAppender
            Dim ba As BAWithPrevious
            If baprev IsNot Nothing Then
                ba = New BAWithPrevious(baprev)
                If createexttralen Then
                    ba.Resize(ba.Offset + _settings.ReceiveBuffLen)
                Else
                    ba.Resize(_settings.ReceiveBuffLen)
                End If
            Else
                ba = New BAWithPrevious(_settings.ReceiveBuffLen)
            End If
            Try
                Dim r = _TP.Client.BeginReceive(ba.Buff, ba.Offset, ba.NewLengthCreated, Net.Sockets.SocketFlags.None, Nothing, ba)
                If r.AsyncWaitHandle.WaitOne(_settings.TimeoutMS, False) Then
                    Return EndReceive(r)
                Else
                    ADebug.DebugBase.Current?.DebugWrite("TryReceive Time Out")
                    CloseReconnect()
                End If

            Catch ex As Exception
                ADebug.DebugBase.Current?.WriteEX("", ex)
                CloseReconnect()
            End Try
            Return Nothing
        End Function

        Overridable Function EndReceive(asr As IAsyncResult) As ByteAppender
            ' After Close, the pending result is dropped without calling EndReceive on the socket.
            If _isExternalClose Then Return Nothing
            Dim ba = CType(asr.AsyncState, ByteAppender)
            Try
                Dim result = _TP.Client.EndReceive(asr)
                ' Zero bytes read means the peer closed the connection.
                If result = 0 Then
                    CloseReconnect()
                Else
                    ' Cut keeps the previous bytes plus the result bytes just read.
                    ba.Cut(result)
                    If LogRead Then ADebug.DebugBase.Current?.DebugWrite("received " & ba.GetCPlusPlusString)
                    Return ba
                End If
            Catch ex As Exception
                ADebug.DebugBase.Current?.WriteEX("", ex)
                InternalClose()
            End Try
            Return Nothing
        End Function
    End Class

End Namespace
