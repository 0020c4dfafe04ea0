' Wraps a System.IO.Ports.SerialPort configured from an ICommPortSettingswithRW and passes each
' received chunk to the subclass's OnBytesReceived. OpenPort applies the settings and opens the
' port; with AlwaysReadingPort set, it starts a continuous asynchronous read loop in which the
' reply from OnBytesReceived for each chunk is written back. Otherwise SendBuff writes a request
' and can wait up to 20 seconds for a reply. A read that times out is kept in _pendingRead and
' _pendingBuff and collected before the next send. _iserror records the outcome of the last open
' and feeds isConnected.
Imports ADebug
Imports CR.Bytes
Imports CR.Text
Imports System.IO.Ports
Imports System.Threading
Imports DebugSettings
Imports TComSettings.CommPort

Namespace NMCommport

Public MustInherit Class SimpleCommport
    Inherits FileWriterObject

    ''' <summary>
    ''' Created once with the object; OpenPort reconfigures and reopens this same instance.
    ''' </summary>
    Protected WithEvents _SerialPort As SerialPort = New SerialPort()
    ''' <summary>
    ''' Set by OpenPort: True after a failed open, False after a successful one; isConnected reports
    ''' False while it is True.
    ''' </summary>
    Dim _iserror As Boolean
    ''' <summary>
    ''' A read begun by TryReceiveAfterSend that timed out; together with _pendingBuff, it lets that
    ''' read's data be collected later instead of being dropped.
    ''' </summary>
    Dim _pendingRead As IAsyncResult
    Dim _pendingBuff As ByteAppender
    ''' <summary>
    ''' All the ports settings
    ''' </summary>
    ''' <remarks></remarks>
    Dim _settings As ICommPortSettingswithRW

    ''' <summary>
    ''' Decides the receive mode when OpenPort runs: True starts the callback loop and makes
    ''' SendBuff return Nothing without waiting, while False leaves reading to SendBuff.
    ''' </summary>
    Public AlwaysReadingPort As Boolean
    Dim _LogReadDirect As Boolean
    Dim _LogWriteDirect As Boolean

    ''' <summary>
    '''  Any response from BytesReceived is sended, also received bytes are logged in readdirect if this is set
    ''' </summary>
    ''' <param name="ba"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected MustOverride Function OnBytesReceived(ba As ByteAppender) As ByteAppender

    Public Sub New(settings As ICommPortSettingswithRW)
        _settings = settings

    End Sub

    Public ReadOnly Property SerialPort As SerialPort
        Get
            Return _SerialPort
        End Get

    End Property

    Public Property Settings As ICommPortSettingswithRW
        Get
            Return _settings
        End Get
        Set(value As ICommPortSettingswithRW)
            _settings = value
        End Set
    End Property

    Private Function GetPortSettingString() As String
        If _settings IsNot Nothing Then
            ' Baud rate, DTR and RTS are read from the port itself, so the string shows the values
            ' actually applied.
            Return _settings.CPName & " at BaudRate " & _SerialPort.BaudRate & "," _
            & " Parity " & _settings.Parity.ToString & "," _
            & " Handshake " & _settings.Handshake.ToString & "," _
            & " StopBits " & _settings.StopBits.ToString & "," _
            & " DataBits " & _settings.DataBits.ToString & " DtrEnable " & _SerialPort.DtrEnable & " RtsEnable " & _SerialPort.RtsEnable
        End If
        Return ""
    End Function

    Private Sub StartRead()

        If _SerialPort.IsOpen Then
            Dim acb As New AsyncCallback(AddressOf ReadCallback)
            ' The buffer is sized to the port's read buffer, and the ByteAppender is carried as
            ' the async state into ReadCallback.
            Dim ba As New ByteAppender(_SerialPort.ReadBufferSize)
            _SerialPort.BaseStream.BeginRead(ba.Buff, 0, ba.Length, acb, ba)

        End If
    End Sub

    Private Sub ReadCallback(ar As IAsyncResult)
        ' Every chunk waits 400 ms here before its read is ended.
        Thread.Sleep(400)
        If _SerialPort.IsOpen Then
            Dim ba As ByteAppender = CType(ar.AsyncState, ByteAppender)
            Dim readcount As Integer
            Try
                ' An EndRead failure is logged and ends the loop, because StartRead is not called
                ' on that path.
                readcount = _SerialPort.BaseStream.EndRead(ar)
            Catch ex As Exception
                Debugger?.WriteEX("", ex)
                Return
            End Try
            ' Cut trims the buffer to the bytes actually read, for example to 12 bytes out of a
            ' 4096-byte read buffer.
            ba.Cut(readcount)
            If LogReadDirect Then
                Debugger?.DebugWrite(ba.GetCPlusPlusString)
            End If
            Dim sendback As ByteAppender = OnBytesReceived(ba)
            Try
                ' A failed write is logged, and reading still restarts below.
                _SerialPort.Write(sendback.Buff, 0, sendback.Length)
            Catch ex As Exception
                Debugger?.WriteEX("", ex)
            End Try
            ' Each callback begins the next read, which keeps the loop going while the port is
            ' open; once the port is closed, StartRead does nothing.
            StartRead()
        Else
            Debugger?.DebugWrite("Trying to send data when port is closed")
        End If
    End Sub

    Public Overridable Sub Close(Optional basnyc As Boolean = False)
        Try
            If _SerialPort.IsOpen Then _SerialPort.Close()
            Debugger?.DebugWrite(_SerialPort.PortName & " Closed")
        Catch ex As Exception
            Debugger?.WriteEX("", ex)
        End Try
    End Sub

    Public Function OpenPort() As Boolean

        Try
            _SerialPort.PortName = _settings.CPName
            _SerialPort.BaudRate = _settings.BaudRate
            _SerialPort.DataBits = _settings.DataBits
            _SerialPort.Parity = _settings.Parity
            _SerialPort.Handshake = _settings.Handshake
            _SerialPort.StopBits = _settings.StopBits
            ' Only a True setting is pushed, so False does not clear a line already enabled on
            ' this SerialPort by an earlier open.
            If _DTREnable Then _SerialPort.DtrEnable = _DTREnable
            If _RTsEnable Then _SerialPort.RtsEnable = _RTsEnable
            _SerialPort.Open()
            ' A read left pending on the port before it was closed is not reused.
            _pendingRead = Nothing
            Debugger?.DebugWrite(_settings.CPName & "  Open OK at " & GetPortSettingString)

            _iserror = False
            If AlwaysReadingPort Then
                Me.StartRead()
            End If

            Return True

        Catch ex As Exception
            _iserror = True
            Debugger?.WriteEX("", ex)
            Return False
        End Try
    End Function

    Public Overridable ReadOnly Property isConnected As Boolean
        Get
            If _iserror Then
                Return False
            Else
                Return _SerialPort.IsOpen
            End If
        End Get
    End Property

    Public Overridable Function SendBuff(ba As ByteAppender, awaitreceive As Boolean) As ByteAppender
        Try
            ' A reply that came in after an earlier send's wait is handed on first, not taken as this send's reply.
            If _pendingRead IsNot Nothing AndAlso _pendingRead.IsCompleted Then TryReceiveAfterSend()
            _SerialPort.Write(ba.Buff, 0, ba.Length)

            If LogWriteDirect Then
                Debugger?.DebugWrite(ba.GetCPlusPlusString)
            End If
            ' With AlwaysReadingPort set, replies arrive through ReadCallback and the function
            ' returns Nothing; exceptions are logged and also give Nothing.
            If Not AlwaysReadingPort Then
                If Not awaitreceive Then Return Nothing
                Return TryReceiveAfterSend()

            End If
        Catch ex As Exception
            Debugger?.WriteEX("", ex)
        End Try
    End Function

    Private Function TryReceiveAfterSend() As ByteAppender
        Try

            Dim ba1 As ByteAppender = _pendingBuff
            ' Taking the pending read and clearing _pendingRead first means a read left over from
            ' an earlier timeout is consumed here instead of a new one being started.
            Dim MyResult As IAsyncResult = _pendingRead
            _pendingRead = Nothing
            If MyResult Is Nothing Then
                ba1 = New ByteAppender(_settings.ReceiveBuffLen)
                MyResult = _SerialPort.BaseStream.BeginRead(ba1.Buff, 0, ba1.Length, Nothing, Nothing)
            End If
            ' Waits at most 20000 ms; on success the chunk is passed to OnBytesReceived, its
            ' returned reply is not written, and the received bytes are returned instead.
            If MyResult.AsyncWaitHandle.WaitOne(20000, False) Then
                Dim readcount As Integer = 0

                readcount = _SerialPort.BaseStream.EndRead(MyResult)
                ' A zero-byte read returns Nothing without calling OnBytesReceived.
                If readcount = 0 Then
                    Debugger?.DebugWrite("0 Bytes Recieved")
                    Return Nothing
                End If
                ba1.Cut(readcount)
                OnBytesReceived(ba1)
                Return ba1


            Else
                Debugger?.DebugWrite("Read Timeout after write")
                ' The unfinished read and its buffer are kept so that the next call ends this read
                ' rather than starting a second one.
                _pendingRead = MyResult
                _pendingBuff = ba1
                Return Nothing
            End If
        Catch ex As Exception
            Debugger?.WriteEX("", ex)
            Return Nothing
        End Try
    End Function

    Public Sub DebugWrite(msg As String)
        ' Prefixes the port name, so it relies on _settings being set, as WriteEX does too.
        msg = _settings.CPName & " " & msg
        Debugger?.DebugWrite(msg)
    End Sub

    Public Sub WriteEX(ByVal ex As Exception)
        Debugger?.WriteEX(_settings.CPName, ex)
    End Sub

    Dim _RTsEnable As Boolean = False
    Public Property RTSEnable As Boolean
        Get
            Return _RTsEnable
        End Get
        Set(value As Boolean)
            _RTsEnable = value
        End Set
    End Property

    Dim _DTREnable As Boolean = False
    Public Property DTREnable As Boolean
        Get
            Return _DTREnable
        End Get
        Set(value As Boolean)
            _DTREnable = value
        End Set
    End Property


    Public Overridable Property LogReadDirect As Boolean
        Get
            Return _LogReadDirect
        End Get
        Set(value As Boolean)
            _LogReadDirect = value
        End Set
    End Property

    Public Overridable Property LogWriteDirect As Boolean
        Get
            Return _LogWriteDirect
        End Get
        Set(value As Boolean)
            _LogWriteDirect = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to DebugBase.Current when the object is created; every log call uses ?. so setting
    ''' this to Nothing silences logging.
    ''' </summary>
    Property Debugger As IDebugBase = DebugBase.Current

End Class

End Namespace
