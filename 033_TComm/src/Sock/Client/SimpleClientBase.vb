' Holds the TcpClient, settings and connection flags shared by the client classes, and provides
' connecting, closing and automatic reconnecting. _isclosed tracks whether the current socket is
' usable, while _isExternalClose records a deliberate Close so that pending reconnect waits and
' attempts give up. CloseReconnect closes and starts Reconnect on a background task; Reconnect
' waits RetryConnectwaitSecs and calls Connect, which may itself retry on failure. BAWithPrevious
' is the receive buffer that lets new bytes be appended after bytes already held.
Imports CR.Bytes

Namespace Sock.Client
    Public Class SimpleClientBase

        Protected _settings As TComSettings.Sock.IClientSettings

        Protected _TP As System.Net.Sockets.TcpClient

        ''' <summary>
        ''' Starts True so IsConnected is False until Connect succeeds.
        ''' </summary>
        Protected _isclosed As Boolean = True

        ''' <summary>
        ''' Set only by Close and cleared at the start of Connect; Reconnect and ReconnectionWait
        ''' check it to stop.
        ''' </summary>
        Protected _isExternalClose As Boolean


        Public Property HasReconnection As Boolean = True

        Public Overridable Property LogRead As Boolean

        Public Overridable Property Logwrite As Boolean

        ''' <summary>
        ''' The logger argument is not stored; logging goes through ADebug.DebugBase.Current.
        ''' </summary>
        Public Overridable Sub Init(settings As TComSettings.Sock.IClientSettings, logger As DebugSettings.IDebugWriter)
            _settings = settings
        End Sub

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return Not _isclosed
            End Get
        End Property

        Public ReadOnly Property Settings As TComSettings.Sock.IClientSettings
            Get
                Return _settings
            End Get
        End Property

        Public Sub DebugWrite(msg As String)
            ADebug.DebugBase.Current?.DebugWrite(_settings.Name & " " & msg)
        End Sub

        Public Sub WriteEX(ex As System.Exception)
            ADebug.DebugBase.Current?.WriteEX(_settings.Name, ex)
        End Sub

        ''' <summary>
        ''' Each call creates a new TcpClient. On timeout or failure, when HasReconnection is set,
        ''' Reconnect runs on this thread, so the call blocks for the retry wait and any nested
        ''' attempts. The result reports only this attempt; IsConnected shows whether a retry connected.
        ''' </summary>
        Overridable Function Connect() As Boolean
            ' Clearing the flag here lets a Connect after Close reconnect automatically again.
            _isExternalClose = False
            _TP = New System.Net.Sockets.TcpClient
            Try
                Dim r = _TP.BeginConnect(_settings.IPAddress, _settings.RemotePort, Nothing, Nothing)
                If r.AsyncWaitHandle.WaitOne(_settings.TimeoutMS, False) Then
                    _TP.EndConnect(r)
                    _isclosed = False
                    Return True
                End If

                ADebug.DebugBase.Current?.DebugWrite("Timeout on Connect")

                If HasReconnection Then Reconnect()

            Catch ex As Exception
                ADebug.DebugBase.Current?.WriteEX("", ex)
                If HasReconnection Then Reconnect()
            End Try
            Return False
        End Function

        Public Sub Close()
            _isExternalClose = True
            ADebug.DebugBase.Current?.DebugWrite("Closing")
            InternalClose()
        End Sub

        ''' <summary>
        ''' Guarded by _isclosed so repeated calls close the TcpClient at most once.
        ''' </summary>
        Protected Sub InternalClose()
            If _isclosed = False Then
                _isclosed = True
                _TP.Close()
            End If
        End Sub

        Class BAWithPrevious
            Inherits ByteAppender

            Shadows Property WasSend As Boolean

            ''' <summary>
            ''' Length of the earlier content kept at the start of the buffer; receives write after
            ''' it.
            ''' </summary>
            Dim _PreviousLen As Integer

            Sub New()
                _PreviousLen = 0
            End Sub

            Sub New(ba As ByteAppender)
                MyBase.New(ba.Buff)
                _PreviousLen = ba.Length
            End Sub

            Sub New(len As Integer)
                MyBase.New(len)
                _PreviousLen = 0
            End Sub

            Public ReadOnly Property Offset As Integer
                Get
                    Return _PreviousLen
                End Get
            End Property

            Public ReadOnly Property NewLengthCreated As Integer
                Get
                    ' Room left for new bytes, e.g. a 1034-byte buffer with 10 previous bytes
                    ' gives 1024.
                    Return _buff.Length - _PreviousLen
                End Get
            End Property

            Public asr As IAsyncResult

            Public Overrides Sub Cut(len As Integer)
                ' Shrinks the buffer to previous plus len bytes, e.g. 10 previous and 100 received
                ' gives 110; when the buffer is not longer than len it is left as is.
                If _buff.Length > len Then ReDim Preserve _buff(len + _PreviousLen - 1)
            End Sub
        End Class

        Protected Sub CloseReconnect()
            ' Only the call that closes an open connection starts a reconnect, so a failing call on a
            ' closed client does not start a second one beside the one still pending.
            If _isclosed Then Exit Sub
            InternalClose()
            If HasReconnection Then
                Dim T2 = New Task(AddressOf Reconnect)
                T2.Start()
            End If
        End Sub

        Protected Sub Reconnect()
            ' Checked before and after the wait so a Close during the wait prevents the new
            ' connection.
            If _isExternalClose Then Exit Sub
            ReconnectionWait()
            If _isExternalClose Then Exit Sub
            Connect()
        End Sub

        Protected Sub ReconnectionWait()
            ' Waits in one-second steps so Close is noticed within about a second; a value of zero
            ' or less means no wait.
            For T = 1 To _settings.RetryConnectwaitSecs
                If _isExternalClose Then Exit Sub
                Threading.Tasks.Task.Delay(1000).Wait()
            Next
        End Sub

    End Class
End Namespace
