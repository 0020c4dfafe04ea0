' Holds timestamped items for a set number of milliseconds before passing them on. QueWithDelay
' keeps items in a synchronized FIFO and releases from the head only those whose TimeAdded plus
' the delay has passed. QuewithDelayThread stamps items as they are added and polls the queue on
' its own thread. It hands released items to an IDelayedObjectHandler and, on stop, flushes
' whatever is left. StartRunning must be called for items to be released before stopMe.
Imports DORMERIX


Namespace SyncQue
    Public Class QueWithDelay
        Private exportQue As New Queue
        Private syncExportQue As Queue

        Private _delayms As Integer

        Public Sub New(delayms As Integer)
            _delayms = delayms
            exportQue = New Queue
            ' All access goes through the synchronized wrapper, so each single Enqueue or Dequeue
            ' call is locked.
            syncExportQue = Queue.Synchronized(exportQue)
        End Sub

        Public Property DelayMs As Integer
            Get
                Return _delayms
            End Get
            Set(ByVal value As Integer)
                _delayms = value
            End Set
        End Property


        <System.Security.Permissions.HostProtection(System.Security.Permissions.SecurityAction.LinkDemand, Synchronization:=True)>
        Public Shared Function Synchronized(queue As Queue) As Queue

        End Function

        Public Sub AddItem(msg As ITimeable)
            syncExportQue.Enqueue(msg)
        End Sub

        ''' <summary>
        ''' Appends due items to the caller's list. It stops at the first item not yet due, so
        ''' everything behind it waits, which relies on TimeAdded rising in queue order. Example:
        ''' with a delay of 1000 ms and an item added at 10:00:00.000, the item stays at
        ''' 10:00:00.900 and is taken at 10:00:01.000.
        ''' </summary>
        Public Sub GetMessages(lst As List(Of ITimeable))
            While syncExportQue.Count > 0
                If DateTime.Compare(CType(syncExportQue.Peek(), ITimeable).TimeAdded + New TimeSpan(0, 0, 0, 0, _delayms), Now) > 0 Then
                    'not old enouth
                    Exit While
                End If

                lst.Add(syncExportQue.Dequeue())
            End While
        End Sub

        ''' <summary>
        ''' Same release rule as the overload above but returns a new list; an item due exactly now
        ''' is released by both.
        ''' </summary>
        Public Function GetMessages() As List(Of ITimeable)
            Dim lst As List(Of ITimeable)
            lst = New List(Of ITimeable)
            While syncExportQue.Count > 0
                Dim item As ITimeable
                item = CType(syncExportQue.Peek(), ITimeable)
                If DateTime.Compare(Now, item.TimeAdded + New TimeSpan(0, 0, 0, 0, _delayms)) < 0 Then
                    'not old enouth
                    Exit While
                End If

                lst.Add(syncExportQue.Dequeue())
            End While

            Return lst
        End Function


        ''' <summary>
        ''' Drains everything regardless of age; stopMe uses it for the final flush.
        ''' </summary>
        Public Function GetMessagesNoDelay() As List(Of ITimeable)
            Dim lst As List(Of ITimeable)
            lst = New List(Of ITimeable)

            While syncExportQue.Count > 0
                Dim item As ITimeable
                item = CType(syncExportQue.Peek(), ITimeable)
                lst.Add(syncExportQue.Dequeue())
            End While

            Return lst
        End Function
    End Class

    ''' <summary>
    ''' Runs a QueWithDelay on a dedicated thread and passes released items to the handler on that
    ''' thread.
    ''' </summary>
    Public Class QuewithDelayThread
        Private qd As QueWithDelay

        Private _mshutdown As Boolean = False

        Private _thread As System.Threading.Thread
        Private _objh As IDelayedObjectHandler

        Public Sub New(delayms As Integer, objh As IDelayedObjectHandler)
            qd = New QueWithDelay(delayms)
            _objh = objh
        End Sub

        Public Sub StartRunning()

            _thread = New System.Threading.Thread(AddressOf Runthread)
            _thread.Start()

        End Sub

        Public Sub AddItem(msg As ITimeable)
            'not thread safe!
            msg.TimeAdded = Now
            qd.AddItem(msg)
        End Sub

        Public Property DelayMs As Integer
            Get
                Return qd.DelayMs
            End Get
            Set(value As Integer)
                qd.DelayMs = value
            End Set
        End Property


        ''' <summary>
        ''' Polls every 200 ms, so an item reaches the handler between DelayMs and roughly DelayMs
        ''' plus 200 ms plus handler time after it was added.
        ''' </summary>
        Sub Runthread()
            While (Not _mshutdown)
                Dim lst As List(Of ITimeable)
                lst = qd.GetMessages()

                For Each cm In lst
                    _objh.HandleDelayedObject(cm)
                Next

                Threading.Thread.Sleep(200)

            End While

        End Sub

        ''' <summary>
        ''' Pending items are flushed to the handler on the caller's thread, ignoring the delay,
        ''' after the polling loop has ended.
        ''' </summary>
        Sub stopMe()
            _mshutdown = True
            If _thread IsNot Nothing Then
                ' Waiting for the loop to finish before the flush means the handler is never
                ' called from both threads at once. Without StartRunning the thread is Nothing,
                ' and the flush runs at once.
                _thread.Join()
            End If

            Dim lst As List(Of ITimeable)
            lst = qd.GetMessagesNoDelay

            For Each cm In lst
                _objh.HandleDelayedObject(cm)
            Next

        End Sub
    End Class

End Namespace
