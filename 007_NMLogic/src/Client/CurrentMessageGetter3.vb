' Keeps a polled, shared list of current messages for the client screen and hands out filtered
' views of it. The SafeNewThread base runs WorkerFunction about once a second. Each run reloads
' the messages from the database and links each one to cached product, target user, machine group
' and cancel records, plus custom info when a mapper is set. Every reload and read goes through
' ActionMessages under one lock, so callers never see a half-linked list. init must be called
' before machine group and cancel links can be found. The product and user cache refreshes itself
' at most once every 20 seconds.
Imports CR.Diagnostics
Imports DAL.OBJ

Namespace Client
    Public Class CurrentMessageGetter3
        Inherits CR.ThreadClasses.SafeNewThread

        ''' <summary>
        ''' FilterMsgs decides which cached messages a GetMessages call returns.
        ''' </summary>
        Public Interface IFilter
            Function FilterMsgs(lst As List(Of CurrentMessage)) As List(Of CurrentMessage)
            Property Zonelist As List(Of Integer)
            Function FilterByevent(lst As List(Of MessageData)) As List(Of MessageData)
        End Interface

        Private _ProductUsergetter As New ProductanduserGetter
        Private Shared _inst As CurrentMessageGetter3

        Private Enum Actions
            refresh = 1
            GetMessages = 2
            setMessages = 3
            StopeMe = 4
        End Enum

        ''' <summary>
        ''' Replaced wholesale on each poll and read or written only inside _lock.
        ''' </summary>
        Private _currentMessages As New List(Of CurrentMessage)
        Private ReadOnly _lock As New Object
        Private _MachineGroupHandler As New MachineGroupHandler(Me)
        Private _CMCancelhandler As CMCancelhandler
        Public Shared ReadOnly Property Inst As CurrentMessageGetter3
            Get
                If _inst Is Nothing Then
                    _inst = New CurrentMessageGetter3()
                End If

                Return _inst
            End Get
        End Property

        Private Sub New()
            _CMCancelhandler = New CMCancelhandler(Me)
        End Sub

        Public Property CustomMapper As DAL.Decoding.CustomMapper
        ''' <summary>
        ''' Loads the machine group and cancel lookups. Until this is called both dictionaries are
        ''' empty, and messages keep whatever parents they already had.
        ''' </summary>
        Public Sub init()
            _MachineGroupHandler.Init()
            _CMCancelhandler.Init()
        End Sub

        Protected Overrides ReadOnly Property Name As String
            Get
                Return "CurrentMessageGetter3"
            End Get
        End Property

        Protected Overrides ReadOnly Property ReadTimeMS As Integer
            Get
                Return 1000
            End Get
        End Property

        ''' <summary>
        ''' Sleeps in 500 ms steps so a stop request is noticed within half a second. 1000 / 500 - 1
        ''' = 1, so X runs 0 and 1, and the two naps make up the one-second poll interval.
        ''' </summary>
        Protected Overrides Sub Wait()
            For X As Integer = 0 To ReadTimeMS / 500 - 1
                If IsStoppedorShuttingDown() Then Exit For
                System.Threading.Thread.Sleep(500)
            Next X
        End Sub

        Protected Overrides Sub WorkerFunction()
            ActionMessages(Actions.setMessages)
        End Sub

        ''' <summary>
        ''' Result of GetMessages: the filtered list and whether it differs from the list the caller
        ''' had before.
        ''' </summary>
        Public Class MessagesDiff
            Public AreDifferent As Boolean
            Public CurrentList As List(Of CurrentMessage)

            Public LastFilter As IFilter

            Public ReadOnly Property Count As Integer
                Get
                    If CurrentList Is Nothing Then Return 0
                    Return CurrentList.Count
                End Get
            End Property

            ''' <summary>
            ''' A missing previous list counts as a change, so a caller's first request reports
            ''' AreDifferent = True.
            ''' </summary>
            Public Sub SetAreDifferent(lastList As List(Of CurrentMessage))
                If lastList Is Nothing Then
                    AreDifferent = True
                    Exit Sub
                End If

                AreDifferent = CurrentMessage.AreListsDifferent(CurrentList, lastList)
            End Sub
        End Class

        ''' <summary>
        ''' Single entry point for all list work, serialised by _lock. Only the GetMessages action
        ''' returns a result; every other action yields Nothing.
        ''' </summary>
        Private Function ActionMessages(actiontype As Actions, Optional filter As IFilter = Nothing, Optional lastList As List(Of CurrentMessage) = Nothing) As MessagesDiff
            SyncLock _lock

                Select Case actiontype
                    Case Actions.GetMessages
                        Dim res As New MessagesDiff
                        ' Machine group and cancel parents are applied again to the filtered
                        ' items, so they reflect the handlers' current dictionaries, for example
                        ' after init reloads them.
                        res.CurrentList = filter.FilterMsgs(_currentMessages)
                        res.SetAreDifferent(lastList)

                        For Each cm In res.CurrentList
                            _MachineGroupHandler.SetMachineGroup(cm)
                        Next
                        For Each cm In res.CurrentList
                            _CMCancelhandler.SetCmcancel(cm)
                        Next
                        Return res

                    Case Actions.refresh
                        _ProductUsergetter.InitRefreshifTime()

                    ' Assigning the new list before linking is harmless, because readers wait on
                    ' the same lock until every message is linked.
                    Case Actions.setMessages

                        _ProductUsergetter.InitRefreshifTime()

                        _currentMessages = CurrentMessage.DB.NewcurrentMessagesforClientScreen()
                        For Each cm As CurrentMessage In _currentMessages
                            _ProductUsergetter.UpdateCurrentMessage(cm)
                            If Not CustomMapper Is Nothing Then
                                CustomMapper.SetCustomInfo(cm)
                            End If

                            _MachineGroupHandler.SetMachineGroup(cm)
                            _CMCancelhandler.SetCmcancel(cm)
                        Next
                    ' Does nothing but take the lock. This makes StopMe wait for any running
                    ' reload or read to finish before the thread is stopped.
                    Case Actions.StopeMe

                        Return Nothing
                End Select
            End SyncLock

            Return Nothing
        End Function

        ''' <summary>
        ''' Filtering runs on the cached list, so results can be up to about one poll interval old.
        ''' </summary>
        Public Function GetMessages(Filter As IFilter, lastmessages As List(Of CurrentMessage)) As MessagesDiff
            Return ActionMessages(Actions.GetMessages, Filter, lastmessages)
        End Function

        ''' <summary>
        ''' Reads straight from the database, not the polled list, and takes the lock only while the
        ''' shared product and user cache is used. Only product and target user are linked; machine
        ''' group, cancel and CustomMapper info are not applied.
        ''' </summary>
        Public Function GetUnfilteredMessages() As List(Of CurrentMessage)
            Dim lst = CurrentMessage.DB.NewcurrentMessagesforClientScreen()

            SyncLock _lock
                _ProductUsergetter.InitRefreshifTime()
                For Each cm As CurrentMessage In lst
                    _ProductUsergetter.UpdateCurrentMessage(cm)
                Next
            End SyncLock
            Return lst
        End Function

        Public Overrides Sub start()
            MyBase.start()
        End Sub

        Public Overrides Sub StopMe()
            ActionMessages(Actions.StopeMe)
            MyBase.StopMe()
        End Sub

        ''' <summary>
        ''' Maps machine group keys to records loaded by Init. On duplicate keys the first record is
        ''' kept.
        ''' </summary>
        Public Class MachineGroupHandler
            Private _Dict As New Dictionary(Of Integer, DAL.OBJ.NotifyMachineGroup)
            Private _parent As CurrentMessageGetter3
            Public Sub New(parent As CurrentMessageGetter3)
                _parent = parent
            End Sub

            Public Sub Init()
                _Dict.Clear()
                For Each M As DAL.OBJ.NotifyMachineGroup In DAL.OBJ.NotifyMachineGroup.DB.GetChildren
                    If Not _Dict.ContainsKey(M.PrimaryKey) Then
                        _Dict.Add(M.PrimaryKey, M)
                    End If
                Next
            End Sub

            ''' <summary>
            ''' A message whose group key is not in the dictionary keeps its existing parent.
            ''' </summary>
            Public Sub SetMachineGroup(cm As DAL.OBJ.CurrentMessage)

                If _Dict.ContainsKey(cm.NotifyMachineGroup_ID) Then cm.NotifyMachineGroup_Parent = _Dict(cm.NotifyMachineGroup_ID)
            End Sub
        End Class

        ''' <summary>
        ''' Same pattern as MachineGroupHandler, but loaded with the CMCancel children and
        ''' definitions.
        ''' </summary>
        Public Class CMCancelhandler
            Private _Dict As New Dictionary(Of Integer, DAL.OBJ.CMCancel)
            Private _parent As CurrentMessageGetter3
            Public Sub New(parent As CurrentMessageGetter3)
                _parent = parent
            End Sub

            Public Sub Init()
                _Dict.Clear()
                For Each M As DAL.OBJ.CMCancel In DAL.OBJ.CMCancel.DB.GetChildrenandDefs(Of DAL.OBJ.CMCancel)()
                    If Not _Dict.ContainsKey(M.PrimaryKey) Then
                        _Dict.Add(M.PrimaryKey, M)
                    End If
                Next
            End Sub

            Public Sub SetCmcancel(cm As DAL.OBJ.CurrentMessage)

                If _Dict.ContainsKey(cm.CMCancel_ID) Then cm.CMCancel_Parent = _Dict(cm.CMCancel_ID)
            End Sub
        End Class

        ''' <summary>
        ''' Product and user cache shared across polls, only touched while the outer class holds its
        ''' lock.
        ''' </summary>
        Public Class ProductanduserGetter
            Private _dict As New Dictionary(Of Integer, DAL.OBJ.Product)
            Private _dictuser As Dictionary(Of Integer, DAL.OBJ.NMUser)
            Private _lastRefreh As Date = GPI.Dates.Standard.EMPTYDATE

            ''' <summary>
            ''' Reloads only after more than 20 seconds. For example, after a refresh at t = 0 s, a
            ''' call at 15 s reuses the dictionaries and a call at 21 s reloads them. The timestamp
            ''' is set after loading, so a load that throws is tried again on the next call.
            ''' </summary>
            Public Sub InitRefreshifTime()
                If Now > (_lastRefreh + New TimeSpan(0, 0, 20)) Then

                    _dict.Clear()

                    For Each p As DAL.OBJ.Product In DAL.OBJ.Product.DB.GetCatandPrinter
                        If Not _dict.ContainsKey(p.PrimaryKey) Then
                            _dict.Add(p.PrimaryKey, p)
                        End If
                    Next

                    ' The user dictionary is replaced rather than cleared, and stays Nothing until
                    ' the first refresh.
                    _dictuser = DAL.OBJ.NMUser.DB.GetAllDictPK(Of Integer)("", "")

                    _lastRefreh = Now()

                End If
            End Sub

            Public Sub UpdateCurrentMessage(cm As CurrentMessage)
                If _dict.ContainsKey(cm.Product_ID) Then cm.Product_Parent = _dict(cm.Product_ID)
                ' The null check covers calls made before any refresh has loaded users.
                If _dictuser IsNot Nothing AndAlso _dictuser.ContainsKey(cm.UserTarget_ID) Then cm.NMUser_Target = _dictuser(cm.UserTarget_ID)
            End Sub
        End Class
    End Class
End Namespace
