' Polls current messages from the database on a background thread and pushes them to registered
' forms. A form registers an IFilterdel through AddFilterandStart on the shared Inst. The first
' registration, or the first after stopMe, loads the user dictionary and starts the worker. Each
' cycle GetMessages loads messages and fills in target users, products from a five-minute cache
' and custom info. Each form's filterholder then narrows them by zone and notify events, and
' SingleObjectDelegate delivers them on the form's UI thread. Closing a form removes its holder.
Imports ADOLib.SqlServer
Imports DAL.SQL
Imports System.Windows.Forms

Imports System.Threading

Public Class CurrentMessageGetter2

    Private Shared _inst As CurrentMessageGetter2
    Private _TH As Thread
    Private _interval As Int32 = 700
    Private _Shutdown As Boolean = True

    Public Property CustomMapper As DAL.Decoding.CustomMapper

    ''' <summary>
    ''' Created on first access and then reused; the private constructor makes all callers share
    ''' this instance, its filters and its worker.
    ''' </summary>
    Public Shared ReadOnly Property Inst As CurrentMessageGetter2
        Get
            If _inst Is Nothing Then
                _inst = New CurrentMessageGetter2
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
    End Sub
    Public Property ZonePKLIst As List(Of Integer)

    ''' <summary>
    ''' The form is registered first. The worker is started only when _Shutdown is True, that is
    ''' on first use or after stopMe, and only then are the interval and the user dictionary reloaded.
    ''' </summary>
    Public Sub AddFilterandStart(interval As Int32, filter As IFilterdel)
        ' The list is locked because the worker copies it and form close handlers remove from it
        ' on other threads.
        SyncLock lstFilter
            lstFilter.Add(New filterholder(filter))
        End SyncLock
        ' Closing the form removes its holder, so the worker stops delivering to it.
        AddHandler filter.Form.Closed, AddressOf _frm_Closed
        If _Shutdown Then
            _interval = interval
            _dictUsers = DAL.OBJ.NMUser.DB.GetAllDictPK(Of Int32)("", "")
            _Shutdown = False
            _Productgetter.InitRefreshifTime()
            _TH = New Thread(AddressOf WorkerThread)
            _TH.Start()

        End If
    End Sub

    ''' <summary>
    ''' Finds the holder whose form raised Closed and removes it under the same lock the worker uses
    ''' to copy the list.
    ''' </summary>
    Private Sub _frm_Closed(sender As Object, e As EventArgs)
        Dim fitem As filterholder = Nothing

        SyncLock lstFilter
            For Each fitem In lstFilter
                If fitem.filter.Form Is sender Then
                    Exit For
                End If
            Next
            If fitem IsNot Nothing Then
                lstFilter.Remove(fitem)
            End If
        End SyncLock
    End Sub


    ''' <summary>
    ''' CustomMapper must be set before this runs. Messages whose user id is not in the loaded
    ''' dictionary, or when no dictionary is loaded, keep their current NMUser_Target.
    ''' </summary>
    Public Function GetMessages() As List(Of DAL.OBJ.CurrentMessage)
        Dim lst As List(Of DAL.OBJ.CurrentMessage) = DAL.OBJ.CurrentMessage.DB.NewcurrentMessagesforClientScreen
        Dim users As Dictionary(Of Int32, DAL.OBJ.NMUser) = _dictUsers


        For Each cm As DAL.OBJ.CurrentMessage In lst
            ' Example: a message with UserTarget_ID 7 gets the user keyed 7 when the dictionary
            ' holds it. _dictUsers is read into a local once, so the whole loop uses one
            ' dictionary even if ClearUserDictionary runs meanwhile.
            If users IsNot Nothing AndAlso users.ContainsKey(cm.UserTarget_ID) Then
                cm.NMUser_Target = users(cm.UserTarget_ID)
            End If
        Next

        ' Reloads products at most every five minutes; each message then gets its product by
        ' Product_ID.
        _Productgetter.InitRefreshifTime()
        For Each cm As DAL.OBJ.CurrentMessage In lst
            _Productgetter.UpdateCurrentMessage(cm)
            Me.CustomMapper.SetCustomInfo(cm)
        Next

        Return lst
    End Function


    Private lstFilter As New List(Of filterholder)


    ''' <summary>
    ''' Does the same loading and enrichment as GetMessages, then filters once with a temporary
    ''' holder for fd. It neither registers fd nor starts the worker.
    ''' </summary>
    Public Function GetMessagesFilter(fd As IFilterdel) As List(Of DAL.OBJ.CurrentMessage)
        Dim lst As List(Of DAL.OBJ.CurrentMessage) = DAL.OBJ.CurrentMessage.DB.NewcurrentMessagesforClientScreen
        Dim users As Dictionary(Of Int32, DAL.OBJ.NMUser) = _dictUsers


        For Each cm As DAL.OBJ.CurrentMessage In lst
            If users IsNot Nothing AndAlso users.ContainsKey(cm.UserTarget_ID) Then
                cm.NMUser_Target = users(cm.UserTarget_ID)
            End If
        Next

        _Productgetter.InitRefreshifTime()
        For Each cm As DAL.OBJ.CurrentMessage In lst
            _Productgetter.UpdateCurrentMessage(cm)
            Me.CustomMapper.SetCustomInfo(cm)
        Next
        Dim fh As New filterholder(fd)
        Return fh.FilterBypks(lst)
    End Function


    Private Sub WorkerThread()
        Dim lst As List(Of DAL.OBJ.CurrentMessage)
        ' The identity check ends an older thread whose _TH was replaced by a later start. stopMe
        ' ends the loop only after the current cycle and sleep, because the flag is tested only
        ' here.
        While _Shutdown = False AndAlso Thread.CurrentThread Is _TH
            lst = GetMessages()
            Dim fhs As filterholder()
            ' A copy is taken so forms can register or close during deliveries without changing
            ' the list being looped over.
            SyncLock lstFilter
                fhs = lstFilter.ToArray()
            End SyncLock

            ' When the list changed since the last cycle, each form gets its own filtered list.
            ' Otherwise every form gets Nothing, so each RunSub must accept Nothing.
            If DAL.OBJ.CurrentMessage.AreListsDifferent(_oldlist, lst) Then
                For Each fh As filterholder In fhs
                    Dim plst As List(Of DAL.OBJ.CurrentMessage) = fh.FilterBypks(lst)
                    fh.del.Runme(plst)
                Next
            Else
                For Each fh As filterholder In fhs
                    fh.del.Runme(Nothing)
                Next
            End If
            ' The unfiltered list is kept, so the next cycle compares against everything loaded
            ' rather than one form's view.
            _oldlist = lst
            Thread.Sleep(_interval)

        End While

    End Sub
    Public Sub stopMe()
        _Shutdown = True
    End Sub

    ''' <summary>
    ''' Pairs a form's filter with the delegate that marshals results to that form.
    ''' </summary>
    Private Class filterholder
        Public filter As IFilterdel
        Public del As SingleObjectDelegate
        Public Sub New(filter As IFilterdel)
            Me.filter = filter
            del = New SingleObjectDelegate(filter)
        End Sub
        ''' <summary>
        ''' A Nothing or empty ZonePkList passes every message; otherwise only messages whose ZoneId
        ''' is listed are kept. Example: the list {3} with messages in zones 3 and 5 keeps only the
        ''' zone 3 message. The result then passes through the filter's own FilterByNotifyEvents.
        ''' </summary>
        Public Function FilterBypks(lst As List(Of DAL.OBJ.CurrentMessage)) As List(Of DAL.OBJ.CurrentMessage)
            Dim returnlst As New List(Of DAL.OBJ.CurrentMessage)
            If filter.ZonePkList IsNot Nothing Then
                If filter.ZonePkList.Count <> 0 Then
                    For Each cm As DAL.OBJ.CurrentMessage In lst
                        If filter.ZonePkList.Contains(cm.ZoneId) Then
                            returnlst.Add(cm)
                        End If
                    Next
                Else
                    For Each cm As DAL.OBJ.CurrentMessage In lst
                        returnlst.Add(cm)
                    Next

                End If
            Else
                For Each cm As DAL.OBJ.CurrentMessage In lst
                    returnlst.Add(cm)
                Next
            End If
            returnlst = filter.FilterByNotifyEvents(returnlst)
            Return returnlst
        End Function
    End Class

    ''' <summary>
    ''' Product cache shared by the worker and by GetMessagesFilter callers. Locking _dict keeps a
    ''' refresh from clearing it while a message is being updated.
    ''' </summary>
    Public Class ProductGetter
        Private _dict As New Dictionary(Of Int32, DAL.OBJ.Product)
        Private _lastRefreh As Date = GPI.Dates.Standard.EMPTYDATE

        Public Sub InitRefreshifTime()
            SyncLock _dict
            ' Reloads only when more than five minutes have passed since _lastRefreh. When
            ' PrimaryKey values repeat, the first product loaded wins.
            If Now > _lastRefreh + New TimeSpan(0, 5, 0) Then
                _dict.Clear()
                Dim lst As List(Of DAL.OBJ.Product) = DAL.OBJ.Product.DB.GetCatandPrinter

                For Each p As DAL.OBJ.Product In lst
                    If _dict.ContainsKey(p.PrimaryKey) = False Then
                        _dict.Add(p.PrimaryKey, p)
                    End If
                Next
                _lastRefreh = Now
            End If
            End SyncLock

        End Sub

        Public Sub UpdateCurrentMessage(cm As DAL.OBJ.CurrentMessage)
            SyncLock _dict
                ' Messages whose Product_ID is not cached keep their current Product_Parent.
                If _dict.ContainsKey(cm.Product_ID) Then
                    cm.Product_Parent = _dict(cm.Product_ID)
                End If
            End SyncLock
        End Sub

    End Class

    Public Class SingleObjectDelegate
        Private _FormLogger As IFilterdel

        Protected Delegate Sub RunSub(obj As Object)

        Protected _del As RunSub
        Protected _frm As Form

        Public Sub New(FormLogger As IFilterdel)
            _FormLogger = FormLogger
            _del = New RunSub(AddressOf Runme)
        End Sub

        ''' <summary>
        ''' Does nothing unless AllowInvoke is True. Off the UI thread it calls Form.Invoke with
        ''' _del, which points back to this method. That second pass runs on the form's thread,
        ''' where InvokeRequired is False, and calls RunSub. Invoke blocks the worker until RunSub
        ''' returns.
        ''' </summary>
        Public Sub Runme(obj As Object)
            With _FormLogger
                If .AllowInvoke Then
                    If .Form.InvokeRequired Then
                        ' Exceptions from the Invoke, such as a form disposed after the IsDisposed
                        ' check, are caught and ignored so the worker keeps running.
                        Try
                            Dim args(0) As Object
                            args(0) = obj

                            If .Form.IsDisposed = False Then
                                .Form.Invoke(_del, args)

                            End If
                        Catch ex As Exception

                        End Try

                    Else
                        .RunSub(obj)
                    End If
                End If

            End With
        End Sub
    End Class

    ''' <summary>
    ''' Contract a form implements to receive messages. Form is used for marshalling and for close
    ''' tracking, ZonePkList and FilterByNotifyEvents narrow the list, and RunSub receives the
    ''' result or Nothing.
    ''' </summary>
    Public Interface IFilterdel
        ReadOnly Property Form As Windows.Forms.Form

        Property AllowInvoke As Boolean
        Sub RunSub(obj As Object)
        Property ZonePkList As List(Of Integer)
        Function FilterByNotifyEvents(SourceList As List(Of DAL.OBJ.CurrentMessage)) As List(Of DAL.OBJ.CurrentMessage)


    End Interface

    ''' <summary>
    ''' Loaded in AddFilterandStart. While it is Nothing, every message keeps its current
    ''' NMUser_Target.
    ''' </summary>
    Private _dictUsers As Dictionary(Of Int32, DAL.OBJ.NMUser)
    Private _showUserTargets As Boolean
    Private _Productgetter As New ProductGetter

    Private _oldlist As List(Of DAL.OBJ.CurrentMessage)


    ''' <summary>
    ''' The dictionary stays Nothing until AddFilterandStart starts the worker again.
    ''' </summary>
    Public Sub ClearUserDictionary()
        _dictUsers = Nothing
    End Sub
    Public Sub SetUserTargetVisible(bvis As Boolean)
    End Sub
    Protected WithEvents _frm As Form
End Class

''' <summary>
''' Product lookup by primary key that reloads only when InitRefresh is called, with no time check
''' or lock. GetProduct returns Nothing for any key not loaded.
''' </summary>
Public Class ProductGetter
    Private _dict As New Dictionary(Of Int32, DAL.OBJ.Product)


    Public Sub InitRefresh()
        _dict.Clear()
        Dim lst As List(Of DAL.OBJ.Product) = DAL.OBJ.Product.DB.GetCatandPrinter

        For Each p As DAL.OBJ.Product In lst
            If _dict.ContainsKey(p.PrimaryKey) = False Then
                _dict.Add(p.PrimaryKey, p)
            End If
        Next

    End Sub

    Public Function GetProduct(pk As Int32) As DAL.OBJ.Product
        If _dict.ContainsKey(pk) Then
            Return _dict(pk)
        End If
        Return Nothing

    End Function
End Class
