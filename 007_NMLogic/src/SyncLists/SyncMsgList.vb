' Sends queued byte messages through the parent IByteSender on a background thread, pacing
' messages that share an address. AddToQue appends to a synchronized list. Run, started by
' startThread, scans that list every 200 ms, sends at most one message per pass, and then records
' it in _dict as the latest message for its address. A later message for that address waits until
' the recorded one has been stamped by Marklastsent and its wait time has passed. Close stops the
' loop and empties both collections.
Imports System.Threading

Namespace SyncLists
Public Class SyncMsgList
    Private _dict As New Dictionary(Of String, QueObject)
    Private msgThread As Thread
    Private m_shutdown As Boolean = False
    Private _lst As ArrayList
    Private ARe As New EventWaitHandle(False, EventResetMode.AutoReset)
    Private parent As IByteSender
    Sub New(ByVal parent As IByteSender)
        Me.parent = parent
        _lst = ArrayList.Synchronized(New ArrayList())
    End Sub
    Friend Sub startThread()
        m_shutdown = False
        msgThread = New Thread(AddressOf Run)
        msgThread.Start()
    End Sub
    Friend Sub AddToQue(ByVal msg() As Byte, ByVal messagelen As Integer, ByVal address As String)
        Dim quo As QueObject = GetNewQueObject(parent, msg, messagelen, address)
        _lst.Add(quo)
    End Sub
    Private lastquo As QueObject

    ''' <summary>
    ''' Stamps the message most recently handed to SendBytes. lastquo is Nothing until the first
    ''' send.
    ''' </summary>
    Friend Sub Marklastsent()
        lastquo.MarkSent()
    End Sub

    Private Sub Run()
        While Not m_shutdown
            Dim QuoToAct As QueObject = Nothing
            Try
                SyncLock _lst.SyncRoot
                ' The loop does not stop at the first eligible item, so the last eligible item in
                ' list order is sent. With an empty _dict and a list [A1, B1], B1 goes first and
                ' A1 goes on the next pass.
                For Each qu As QueObject In _lst
                    ' An address with no entry in _dict is eligible at once. Otherwise the stored
                    ' entry decides through ShouldAction.
                    If _dict.ContainsKey(qu.address) Then
                        qu.Previousobj = _dict(qu.address)
                        If qu.Previousobj.ShouldAction(qu) Then
                            QuoToAct = qu
                        End If
                    Else
                        QuoToAct = qu
                    End If
                Next
                End SyncLock
            Finally

            End Try


            If QuoToAct IsNot Nothing Then
                lastquo = QuoToAct
                parent.SendBytes(QuoToAct.msg, QuoToAct.messagelen)
                _lst.Remove(QuoToAct)
                ' Drops the earlier entry for the address before Add, which would otherwise throw
                ' on a duplicate key.
                If QuoToAct.Previousobj IsNot Nothing Then _dict.Remove(QuoToAct.Previousobj.address)
                _dict.Add(QuoToAct.address, QuoToAct)
            End If


            Dim todelete As New List(Of QueObject)

            ' Only stamped entries expire: ShouldRemove is False while senttime is empty. Removal
            ' is deferred to a second list because _dict cannot change while it is being
            ' enumerated.
            For Each qu As QueObject In _dict.Values
                If qu.ShouldRemove(5) Then
                    todelete.Add(qu)
                End If
            Next
            For Each qu As QueObject In todelete
                _dict.Remove(qu.address)
            Next
            ' The pause limits sending to roughly one message per 200 ms.
            Thread.Sleep(200)
        End While
        ' Signals Close that the loop has exited.
        ARe.Set()
    End Sub
    ''' <summary>
    ''' Close waits up to 5 seconds for Run to set the event and aborts the thread if it does not.
    ''' It uses msgThread, so startThread must have been called first.
    ''' </summary>
    Friend Sub Close()
        ARe.Reset()
        m_shutdown = True
        If Not ARe.WaitOne(5000) Then
            msgThread.Abort()
        End If
        If _lst IsNot Nothing Then _lst.Clear()
        If _dict IsNot Nothing Then _dict.Clear()
    End Sub

    ''' <summary>
    ''' One queued or sent message. senttime stays EMPTYDATE until MarkSent is called.
    ''' </summary>
    Public Class QueObject
        Public msg() As Byte
        Friend address As String
        Private parent As IByteSender
        Friend messagelen As Integer
        Private senttime As Date = GPI.Dates.Standard.EMPTYDATE
        Friend Previousobj As QueObject

        ''' <summary>
        ''' Subclasses can override this 5-second gap between sends to the same address.
        ''' </summary>
        Protected Overridable ReadOnly Property WaitIfSameAddress() As TimeSpan
            Get
                Return New TimeSpan(0, 0, 5)
            End Get
        End Property

        Friend Sub New(ByVal parent As IByteSender, ByVal msg() As Byte, ByVal messagelen As Integer, ByVal address As String)
            parent = parent
            Me.address = address
            Me.msg = msg
            Me.messagelen = messagelen
        End Sub
        ''' <summary>
        ''' An unstamped entry blocks the queued message. For the same address, the queued message
        ''' passes once 5 seconds have elapsed since the stamp.
        ''' </summary>
        Public Overridable ReadOnly Property ShouldAction(ByVal qu As QueObject) As Boolean
            Get
                If senttime = GPI.Dates.Standard.EMPTYDATE Then Return False

                If qu.address = address Then
                    Dim ts As TimeSpan = WaitIfSameAddress
                    If Now > senttime + ts Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            End Get
        End Property
        ''' <summary>
        ''' With senttime at 10:00:00 and waitimesec 5, this turns True after 10:00:05.
        ''' </summary>
        Public ReadOnly Property ShouldRemove(ByVal waitimesec As Integer) As Boolean
            Get
                If senttime = GPI.Dates.Standard.EMPTYDATE Then Return False
                Dim ts As New TimeSpan(0, 0, waitimesec)
                If Now > senttime + ts Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        Public Sub MarkSent()
            senttime = Now
        End Sub
    End Class

    ''' <summary>
    ''' Factory hook, so a subclass can queue QueObject subtypes with their own ShouldAction or
    ''' WaitIfSameAddress.
    ''' </summary>
    Protected Overridable Function GetNewQueObject(ByVal parent As IByteSender, ByVal msg() As Byte, ByVal messagelen As Integer, ByVal address As String) As QueObject
        Return New QueObject(parent, msg, messagelen, address)
    End Function

    Public Interface IByteSender
        Sub SendBytes(ByVal Buff() As Byte, ByVal len As Integer)
    End Interface


End Class
End Namespace
