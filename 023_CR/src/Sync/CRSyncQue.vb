' Queues items from any thread and processes them on a worker thread. SyncQueue routes every call
' through a Queue.Synchronized wrapper, so each Enqueue, Dequeue or Count call is synchronized.
' SyncQueThread feeds AddItem into that queue. Its worker loop takes one item per pass and calls
' DelayAction, Onsend and then the ActionHandler. It paces itself with 50 ms sleeps instead of the
' base Wait.
Imports CR.ThreadClasses
Namespace Sync
Public Class SyncQueue(Of t)

    Dim exportQue As New Queue
    Dim syncExportQue As New Queue
    Public Sub New()
        ' Every access goes through the Synchronized wrapper around exportQue.
        exportQue = New Queue
        syncExportQue = Queue.Synchronized(exportQue)
    End Sub
    Public Sub AddToque(ByVal msg As t)
        syncExportQue.Enqueue(msg)
    End Sub
    ''' <summary>
    ''' Moves up to Maxcount items into lst in queue order: with 25 items queued and Maxcount 10, it
    ''' moves 10 and leaves 15. The limit is tested after each add, so a Maxcount of 0 or less still
    ''' moves one item.
    ''' </summary>
    Public Sub GetQuelist(ByVal lst As List(Of t), ByVal Maxcount As Integer)
        Dim icou As Integer = 0
        While syncExportQue.Count > 0
            lst.Add(CType(syncExportQue.Dequeue, t))
            icou += 1
            If icou >= Maxcount Then 'process in chuks
                Exit While
            End If
        End While
    End Sub
    ReadOnly Property Count As Integer
        Get
            Return syncExportQue.Count
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing when the queue is empty, which for a value-type t is its default value.
    ''' </summary>
    Public Function RemoveFirst() As t
        Dim tp As t
        If syncExportQue.Count > 0 Then
            tp = CType(syncExportQue.Dequeue, t)
        Else
            Return Nothing
        End If
        Return tp
    End Function
    Public Sub Clear()
        syncExportQue.Clear()
    End Sub
End Class
Public MustInherit Class SyncQueThread(Of t)
    Inherits SafeNewThread
    Private _synqQue As New SyncQueue(Of t)
    Interface IActionHandler
        Sub ActionObject(ByVal msg As t)

    End Interface
    Public Property ActionHandler As IActionHandler
    Protected Overridable Sub DelayAction(obj As t, ByRef bwasdelayed As Boolean)
        bwasdelayed = True
        Threading.Thread.Sleep(50)     'delay if needed
    End Sub
    Public Sub AddItem(ByVal msg As t)
        _synqQue.AddToque(msg)
    End Sub
    Protected Overrides Sub Wait()
        'dont want to sleep here.
    End Sub
    Protected Overrides Sub WorkerFunction()
        ' Takes only one item per pass. If ActionHandler is Nothing, the item is still removed
        ' from the queue.
        Dim obj As t = _synqQue.RemoveFirst()
        Dim bwasdelayed As Boolean = False
        If obj IsNot Nothing Then
            If ActionHandler IsNot Nothing Then
                Me.DelayAction(obj, bwasdelayed)
                Onsend(obj)
                ActionHandler.ActionObject(obj)
            End If
        End If
        ' Each pass pauses about 50 ms, either in DelayAction or here, so an override that sets
        ' bwasdelayed takes over the pacing.
        If bwasdelayed = False Then
            Threading.Thread.Sleep(50)     'delay if needed
        End If
    End Sub
    Protected Overridable Sub Onsend(ByVal obj As t)

    End Sub
End Class
End Namespace
