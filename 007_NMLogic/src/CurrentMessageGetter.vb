' Polls the current-message table on a background thread and passes each result to a
' caller-supplied action runner, together with whether it differs from the previous poll. Each
' poll attaches target users from a lookup loaded on demand and products from a cache that reloads
' at most every five minutes. It then filters the messages by zone keys and by an optional
' notify-event filter, and finally runs each through CustomMapper. Start must come first, and
' CustomMapper must be set before any filtered fetch, because every message that survives
' filtering is passed to it. stopMe and a later Start both end the running loop after its current
' pass.
Imports DAL.OBJ
Imports GPI
Imports DAL
Imports System.Threading

Public Class CurrentMessageGetter
    Public Interface INEFilter
        Function FilterByNotifyEvents(SourceList As List(Of CurrentMessage)) As List(Of CurrentMessage)

    End Interface
    Private _TH As Thread
    Private del As DORMERIX.Utilities.Actionsider
    ''' <summary>
    ''' Milliseconds slept between polls; Start replaces the default of 700.
    ''' </summary>
    Private _interval As Integer = 700
    Private _Shutdown As Boolean = False
    Private _ZonePKLIst As List(Of Integer)
    ''' <summary>
    ''' Previous poll's result, compared against the new one to set AreDifferent.
    ''' </summary>
    Private _oldlist As List(Of CurrentMessage)
    Private _CustomMapper As Decoding.CustomMapper
    ''' <summary>
    ''' User lookup by key; Start clears it so it reloads when user targets are visible.
    ''' </summary>
    Private _dict As Dictionary(Of Integer, NMUser)
    Private _showUserTargets As Boolean
    Private _Productgetter As New ProductGetter()

    Public Property CustomMapper() As Decoding.CustomMapper
        Get
            Return _CustomMapper
        End Get
        Set(ByVal value As Decoding.CustomMapper)
            _CustomMapper = value
        End Set
    End Property

    Private Shared _inst As CurrentMessageGetter
    Public WriteOnly Property NEFilter As INEFilter
        Set(value As INEFilter)
            _INEFilter = value
        End Set
    End Property

    Public Shared ReadOnly Property Inst() As CurrentMessageGetter
        Get
            If _inst Is Nothing Then
                _inst = New CurrentMessageGetter()
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
    End Sub

    Public Property ZonePKLIst() As List(Of Integer)
        Get
            Return _ZonePKLIst
        End Get
        Set(ByVal value As List(Of Integer))
            _ZonePKLIst = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing _TH retires any thread from an earlier Start, because the worker loop checks that
    ''' it is still the current _TH.
    ''' </summary>
    Public Sub Start(ByVal interval As Integer, delh As GPI.Utilities.IActionRunner, pklist As List(Of Integer), UserTargetVisible As Boolean)
        _Shutdown = False
        _ZonePKLIst = pklist
        del = New DORMERIX.Utilities.Actionsider(delh)
        _interval = interval
        _dict = Nothing
        SetUserTargetVisible(UserTargetVisible)
        _Productgetter.InitRefreshifTime()
        _TH = New Thread(New ThreadStart(AddressOf WorkerThread))
        _TH.Start()

    End Sub
    ''' <summary>
    ''' Same enrichment as GetMessages, but with no zone, notify-event or CustomMapper step.
    ''' </summary>
    Public Function GetUnfilteredMessages() As List(Of CurrentMessage)
        Dim lstMsgs As List(Of CurrentMessage) = currentMessage.DB.NewcurrentMessagesforClientScreen
        If _showUserTargets AndAlso _dict IsNot Nothing Then
            For Each m As CurrentMessage In lstMsgs
                If _dict.ContainsKey(m.UserTarget_ID) Then
                    m.NMUser_Target = _dict(m.UserTarget_ID)
                End If
            Next
        End If
        _Productgetter.InitRefreshifTime()
        For Each m As DAL.OBJ.CurrentMessage In lstMsgs
            _Productgetter.UpdateCurrentMessage(m)
        Next
        Return lstMsgs
    End Function
    Public Function GetMessages() As List(Of CurrentMessage)
        Dim lstMsgs As List(Of CurrentMessage) = currentMessage.DB.NewcurrentMessagesforClientScreen
        If _showUserTargets AndAlso _dict IsNot Nothing Then
            For Each m As CurrentMessage In lstMsgs
                If _dict.ContainsKey(m.UserTarget_ID) Then
                    m.NMUser_Target = _dict(m.UserTarget_ID)
                End If
            Next
        End If
        _Productgetter.InitRefreshifTime()
        For Each m As DAL.OBJ.CurrentMessage In lstMsgs
            _Productgetter.UpdateCurrentMessage(m)
        Next

        Return FilterBypks(lstMsgs)
    End Function

    ''' <summary>
    ''' A Nothing or empty zone list lets every message through, and otherwise only messages whose
    ''' ZoneId is in the list pass. The result is always a new list, so the caller's list is never
    ''' altered.
    ''' </summary>
    Public Function FilterBypks(lst As List(Of CurrentMessage), zpklist As List(Of Integer)) As List(Of CurrentMessage)
        Dim newlst As New List(Of CurrentMessage)
        If zpklist IsNot Nothing Then
            If zpklist.Count Then
                For Each cm As DAL.OBJ.CurrentMessage In lst
                    If zpklist.Contains(cm.ZoneId) Then
                        newlst.Add(cm)
                    End If
                Next
            Else
                For Each cm As DAL.OBJ.CurrentMessage In lst
                    newlst.Add(cm)
                Next
            End If
        Else
            For Each cm As DAL.OBJ.CurrentMessage In lst
                newlst.Add(cm)
            Next
        End If
        If _INEFilter IsNot Nothing Then
            newlst = _INEFilter.FilterByNotifyEvents(newlst)
        End If
        For Each m As DAL.OBJ.CurrentMessage In newlst
            CustomMapper.SetCustomInfo(m)
        Next
        Return newlst
    End Function

    Public Function FilterBypks(lst As List(Of CurrentMessage)) As List(Of CurrentMessage)
        Return FilterBypks(lst, _ZonePKLIst)
    End Function
    Private Sub WorkerThread()
        Dim cmdiff As MessagesDiff

        ' The loop ends on shutdown or once Start has replaced _TH. Since stopMe only sets a flag,
        ' the thread can take up to one interval plus one poll to exit.
        While Not _Shutdown AndAlso Thread.CurrentThread Is _TH
            cmdiff = New MessagesDiff()
            cmdiff.CurrentList = GetMessages()
            cmdiff.AreDifferent = DAL.OBJ.CurrentMessage.AreListsDifferent(_oldlist, cmdiff.CurrentList)
            ' Checked again after the fetch, so a superseded thread does not deliver a stale diff
            ' or overwrite _oldlist.
            If Thread.CurrentThread IsNot _TH Then Exit While
            del.ActionSub(cmdiff)
            _oldlist = cmdiff.CurrentList
            Thread.Sleep(_interval)

        End While
    End Sub

    Public Class MessagesDiff
        Public AreDifferent As Boolean
        Public CurrentList As List(Of DAL.OBJ.CurrentMessage)
        Public ReadOnly Property Count As Integer
            Get
                If CurrentList Is Nothing Then
                    Return 0
                End If
                Return CurrentList.Count
            End Get
        End Property
        ''' <summary>
        ''' An empty key list leaves CurrentList as it is; otherwise CurrentList is replaced by the
        ''' messages whose ZoneId is in the list.
        ''' </summary>
        Friend Sub FilterBypks(pklist As List(Of Integer))
            If pklist.Count Then
                Dim newlst As New List(Of DAL.OBJ.CurrentMessage)
                For Each cm As DAL.OBJ.CurrentMessage In CurrentList
                    If pklist.Contains(cm.ZoneId) Then
                        newlst.Add(cm)
                    End If
                Next
                Me.CurrentList = newlst
            End If
        End Sub
    End Class


    Public Sub stopMe()
        _Shutdown = True
    End Sub

    Public Sub ClearUserDictionary()
        _dict = Nothing
    End Sub

    Public Sub SetUserTargetVisible(bvis As Boolean)
        ' The user lookup is loaded only when targets are shown and none is cached, so
        ' ClearUserDictionary forces a reload the next time this runs with True.
        If bvis AndAlso _dict Is Nothing Then
            _dict = NMUser.DB.GetAllDictPK(Of Integer)("", "")
        End If
        _showUserTargets = bvis
    End Sub
    Public Class ProductGetter
        Private _dict As New Dictionary(Of Integer, DAL.OBJ.Product)
        Private _lastRefreh As Date = GPI.Dates.Standard.EMPTYDATE
        Public Sub InitRefreshifTime()
            ' Reloads whenever more than five minutes have passed since the last load. If a key
            ' appears twice, the first product loaded is kept.
            If Now > (_lastRefreh + TimeSpan.FromMinutes(5)) Then
                _dict.Clear()
                Dim lstprod = Product.DB.GetCatandPrinter
                For Each p As Product In lstprod
                    If Not _dict.ContainsKey(p.PrimaryKey) Then
                        _dict.Add(p.PrimaryKey, p)
                    End If
                Next
                _lastRefreh = Now
            End If
        End Sub
        Public Sub UpdateCurrentMessage(cm As CurrentMessage)
            ' Messages whose Product_ID is not in the cache keep their current Product_Parent.
            If _dict.ContainsKey(cm.Product_ID) Then
                cm.Product_Parent = _dict(cm.Product_ID)
            End If
        End Sub


    End Class
    Private _INEFilter As INEFilter


End Class
