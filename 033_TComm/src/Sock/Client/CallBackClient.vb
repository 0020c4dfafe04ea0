Imports System.threading.tasks
Imports System.Net.Sockets
Imports CR.Bytes
Imports ADebug

Namespace Sock.Client


Public Class CallBackClient
    Inherits SimpleClientBase


    ''' <summary>
    '''  implementatoin of call back reeiver by making  own class
    ''' </summary>
    ''' 
    Private Class CallBackholder
        Implements IAsyncResult
        Public cb As AsyncCallback

        ' can't use just ba, ar , becuas ear we gt gothe ba cut to ardread, eg cutinto prev has offset 0
        '  End func of sub scenario- right it doesn gethandled if it works, the newseq came out as the ba was higher than ler
        ' then we cy redo to cut it there
        ' so an offset hold on ba
        Private _ba As BAWithPrevious

        Private _parent As CallBackClient

        Public Sub New(parent As CallBackClient)
            _parent = parent
        End Sub

        ''' <summary>
        ''' True means no receive is pending. SetDataWasWaiting sets it False and Complete sets it
        ''' back.
        ''' </summary>
        Private _IsCompleted As Boolean = True

        Private _timeoutrunning As Boolean
        Public Sub StartTimeoutTask()
            If Not _timeoutrunning Then
                Dim tas = New Task(AddressOf TimeoutTask)
                tas.Start()
            End If
        End Sub

        ' current idea is a time out task that end early if data was received 
        Private Sub TimeoutTask()
            _timeoutrunning = True
            Dim i As Integer
            Do While Not _parent._isExternalClose
                Threading.Thread.Sleep(10)
                If _IsCompleted Then
                    _timeoutrunning = False
                    Exit Sub
                End If
                ' Each pass sleeps 10 ms and the limit is TimeoutMS / 10 passes. With TimeoutMS =
                ' 10000 that is 1000 passes, about 10 s.
                If i > ((_parent._settings.TimeoutMS \ 10)) - 1 Then Exit Do
                i += 1
            Loop
            ' After an external close the task ends without reconnecting.
            If Not _parent._isExternalClose Then
                _IsCompleted = True
                _timeoutrunning = False
                DebugBase.Current?.DebugWrite("Timeout on TimeoutTask")
                _parent.CloseReconnect()
            End If
        End Sub


        '  THis creates the _bawithprev to use in the recreceive and callback with timeout
        '   we ayslays do a buff len for hte next receive, even if we only have a small len ro go
        ' cut of receive here if we're creating the srteam

        Public Function Createbawithprev(baprev As BAWithPrevious, Optional createexttralen As Boolean = True) As BAWithPrevious
            Dim ba As BAWithPrevious
            If baprev IsNot Nothing Then 'inital start has no previous
                ba = New BAWithPrevious(baprev)

                ' else we'e creating a new stream
                If createexttralen Then
                    ' Size becomes Offset + ReceiveBuffLen, so earlier bytes are kept and a full
                    ' buffer length is free after them. For example, 150 + 2000 = 2150.
                    ba.Resize(ba.Offset + _parent._settings.ReceiveBuffLen)
                Else
                    ' The total size is just ReceiveBuffLen.
                    ba.Resize(_parent._settings.ReceiveBuffLen)
                End If
            Else
                ' The first receive has no earlier bytes, so it gets a fresh buffer of
                ' ReceiveBuffLen.
                ba = New BAWithPrevious(_parent._settings.ReceiveBuffLen)
            End If
            Return ba
        End Function
        '   this is woring here becaue we're waiting for end send
        ' note here we're still in hte asynch jsut that the send is waiting ofr send
        '  if we got this called in between them we're  ok s jusstreturn t then
        '   other way is we try to send while we;re waiting (but we're not sent to call backhere
        '     if we set the data wa waitign 1s we door callback is not crerated whne we try to cre ated twice
        Public Function SetDataWasWaiting(cb As AsyncCallback) As Boolean
            ' The callback is replaced even when a receive is already pending, so that receive's
            ' data goes to the newest callback.
            SyncLock Me
                Me.cb = cb

                ' Returns True when a receive is already pending, and the caller then starts nothing.
                If _IsCompleted Then
                    _IsCompleted = False
                    Return False
                End If
                Return True
            End SyncLock
        End Function


        Public Sub Invoke(ba As ByteAppender)
            Dim holder As New CallBackholder(_parent)
            holder.cb = Me.cb
            holder.Ba = ba
            Try
                ' BeginInvoke runs the callback on the thread pool, so the socket completion
                ' thread is not held by user code.
                holder.cb.BeginInvoke(holder, AddressOf EndMyInvoke, holder)

            Catch ex As Exception

                DebugBase.Current?.WriteEX("", ex)
            End Try

        End Sub

        Public Sub EndMyInvoke(ia As IAsyncResult)
            Try
                ' Exceptions thrown by the callback come out here at EndInvoke and are logged.
                CType(ia, System.Runtime.Remoting.Messaging.AsyncResult).AsyncDelegate.EndInvoke(ia)
                '  this is the end invoke for the MAIN invoke
            Catch ex As Exception
                DebugBase.Current?.WriteEX("", ex)
            End Try
        End Sub

        Public Sub Complete()
            _IsCompleted = True
        End Sub
        Public ReadOnly Property IsCompleted As Boolean Implements IAsyncResult.IsCompleted
            Get
                Return _IsCompleted
            End Get
        End Property

        Public ReadOnly Property AsyncWaitHandle As Threading.WaitHandle Implements IAsyncResult.AsyncWaitHandle
            Get
                ' Always Nothing, so callers must not wait on this handle.
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property AsyncState As Object Implements IAsyncResult.AsyncState
            Get
                ' The callback gets the received buffer through AsyncState.
                Return Me.Ba
            End Get
        End Property

        Public ReadOnly Property CompletedSynchronously As Boolean Implements IAsyncResult.CompletedSynchronously
            Get
                Return True
            End Get
        End Property

        Public Property Ba As BAWithPrevious
            Get
                If _ba Is Nothing Then _ba = New BAWithPrevious(_parent._settings.ReceiveBuffLen)

                Return _ba
            End Get
            Set(value As BAWithPrevious)
                _ba = value
            End Set
        End Property


    End Class

    Private _CallBackholder As New CallBackholder(Me)


    '   if we use to many threads then i dont see how we can have finishing threads


    Public Function SendWithCallback(cb As AsyncCallback, ba As ByteAppender, btimeoutreceive As Boolean) As ByteAppender
        ' Nothing is returned on every path. Data reaches the caller only through cb.
        If _isclosed Then
            DebugBase.Current?.DebugWrite("trying to send when not connected")
            Return Nothing
        ElseIf ba.Length = 0 Then
            DebugBase.Current?.DebugWrite("trying to send zero bytes")
            Return Nothing
        End If

        'what if end send fals then we hve a prob after timignout // so only do send wih timeout
        ' if we doe what will the resulting timeout receive do
        Try
            Dim ar As IAsyncResult = _TP.Client.BeginSend(ba.Buff, 0, ba.Length, Net.Sockets.SocketFlags.None, Nothing, Nothing)
            ' The send waits up to TimeoutMS. On timeout no receive is started and the connection
            ' is closed and reconnected.
            If ar.AsyncWaitHandle.WaitOne(_settings.TimeoutMS, False) Then
                Dim readed As Integer = _TP.Client.EndSend(ar)
                If readed = 0 Then
                    DebugBase.Current?.DebugWrite("Sent zero bytes")
                    CloseReconnect()
                Else
                    If Logwrite Then
                        DebugBase.Current?.DebugWrite("sent: " & ba.GetCPlusPlusString)
                    End If
                    If btimeoutreceive Then ReceiveAt(cb, , btimeoutreceive) Else ReceiveAt(cb, , btimeoutreceive)
                End If
            Else
                DebugBase.Current?.DebugWrite("Send Time Out")
                CloseReconnect()
            End If
        Catch ex As Exception
            DebugBase.Current?.WriteEX("", ex)
            CloseReconnect()
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' WARNING THIS CAN'T BE CALLED BEFORE THE END RECEIVE IF WE ARE IN A CALLBACK>
    ''' </summary>
    ''' <remarks>
    ''' need a callbacktimer that worsk on this so waits a period of cllback time
    ''' 
    ''' note this si the start call back procress so exists or not
    ''' </remarks>
    Public Sub ReceiveAt(cb As AsyncCallback, Optional baprev As ByteAppender = Nothing, Optional bwithtimeout As Boolean = False, Optional createexttralen As Boolean = True)
        Try
            If _isclosed Then

                DebugBase.Current?.DebugWrite("trying to ReceiveAt when not connected")
                Return
            End If
            ' With a receive already pending only the callback is swapped, and no second
            ' BeginReceive is issued.
            If _CallBackholder.SetDataWasWaiting(cb) Then Return

            Dim ba As BAWithPrevious = _CallBackholder.Createbawithprev(baprev, createexttralen)
            Dim ar As IAsyncResult
            If Not bwithtimeout Then
                ' Completion runs EndRecCallBack on the socket's callback thread.
                ar = _TP.Client.BeginReceive(ba.Buff, ba.Offset, ba.NewLengthCreated, Net.Sockets.SocketFlags.None, AddressOf EndRecCallBack, ba)
            Else
                ar = _TP.Client.BeginReceive(ba.Buff, ba.Offset, ba.NewLengthCreated, Net.Sockets.SocketFlags.None, Nothing, ba) ' we'e noputtin gin a timeout
                ' The calling thread blocks up to TimeoutMS, then runs EndRecCallBack itself. On
                ' timeout the connection is closed and reconnected.
                If ar.AsyncWaitHandle.WaitOne(_settings.TimeoutMS, False) Then
                    EndRecCallBack(ar) 'this is just a derect call, no calls have been lost or dropped
                Else
                    DebugBase.Current?.DebugWrite("ReceiveAt Time Out")
                    _CallBackholder.Complete()
                    CloseReconnect()
                End If
            End If
        Catch ex As Exception
            DebugBase.Current?.WriteEX("", ex)
            _CallBackholder.Complete()

            CloseReconnect()

        End Try
    End Sub

    ''' <summary>
    '''  this implements the receicvcwillcall call back
    '''   so thsi func is called with wothimtemout or without and thr begin had no timeout, we use this as a unified read call back 
    ''' </summary>
    ''' <param name="asr"></param>

    Public Overridable Sub EndRecCallBack(asr As IAsyncResult)
        Dim ba As ByteAppender = CType(asr.AsyncState, ByteAppender)
        ' Marked completed before EndReceive, so a later ReceiveAt can start even if this receive
        ' fails.
        _CallBackholder.Complete()

        If Not _isExternalClose Then
            'The number of bytes read

            Try
                Dim Lenread As Integer = _TP.Client.EndReceive(asr)
                ' Zero bytes means the remote side closed the connection.
                If Lenread = 0 Then
                    CloseReconnect()
                Else
                    ' Trims the buffer to the bytes actually received before handing it on.
                    ba.Cut(Lenread)
                    If LogRead Then
                        DebugBase.Current?.DebugWrite("received " & ba.GetCPlusPlusString)
                    End If
                    _CallBackholder.Invoke(ba)
                End If
            Catch ex As Exception
                DebugBase.Current?.WriteEX("", ex)
                ' A receive error closes without the reconnect done for zero-length reads.
                InternalClose()
            End Try

        End If


    End Sub

End Class
End Namespace
