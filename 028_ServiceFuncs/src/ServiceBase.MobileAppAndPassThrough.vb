' Handles mobile-app message timeouts and rejections, birthday alerts, pass-through forwarding,
' and a CashTrax message source, all nested inside ServiceBase. MsgTimeout keeps sent app service
' ids in a locked dictionary. Runtimeouts reads unreplied messages from the database and passes
' the timed-out ones to ApprejectInfo.Handlerejects. Handlerejects groups them by current message,
' logs each group and undoes the user assignment. BirthDayHandler loads its alerts and member
' settings in Init, then matches not-yet-notified customers against group and zone.
' PassThroughInner builds source and target connections in InitMe, attaches filters in Refresh,
' and fans each decoded message out to every target, which applies its own filter.
Imports CodeRepository
Imports CodeRepository.Calculate
Imports CommonObjects
Imports DebugSettings
Imports DORMERIX
Imports MsgDecoding
Imports NMApp
Imports NMDAL2
Imports NMLogic
Imports NMLogic.LogicServiceFuncs
Imports NMLogic.LogicServiceFuncs.Splitters
Imports SQLLib
Imports SQLLib.Serv
Imports UpgraderApp
Imports YeaStarConnection

Partial Public Class ServiceBase
    Inherits CR.ThreadClasses.SafeNewThread
    Implements NMLogic.LogicServiceFuncs.IServiceFunctions, SQLLib.Serv.Init.IWinServFunctions, UpgraderApp.Registration.IRegGrandparent, PelroLia.FileClient.IGrandParent

#Region "messagehandler"
    Partial Public Class MessageHandler
        Inherits ADebug.FileWriterObject
        Implements DAL.Interfaces.IMessageHandler

        Partial Public Class MobileAppMsgHandler
            ''' <summary>
            ''' Tracks the app service ids sent for mobile-app messages so that ones never replied
            ''' to can be rejected after they time out. Entries are added on send, removed when the
            ''' call closes, and swept by Runtimeouts.
            ''' </summary>
            Public Class MsgTimeout
                ''' <summary>
                ''' Selects which action AddRemoveTimout performs; all three run under the same
                ''' lock.
                ''' </summary>
                Private Enum AddRemtimeOut
                    Timeout = 1
                    Add = 2
                    Remove = 3
                End Enum

                Private _parent As MessageHandler
                ''' <summary>
                ''' Keyed by AppMessage_ID and shared by the add, remove and timeout paths; it is
                ''' only read or changed inside AddRemoveTimout's SyncLock.
                ''' </summary>
                Private _dict As Generic.Dictionary(Of Long, DAL.OBJ.CurrentMessage.AppInfo.Appserviceids) =
                        New Generic.Dictionary(Of Long, DAL.OBJ.CurrentMessage.AppInfo.Appserviceids)

                Public Sub New(ByVal parent As MessageHandler)
                    _parent = parent
                End Sub

                ''' <summary>
                ''' Single entry point for every change to _dict, so add, remove and the timeout
                ''' sweep never interleave. asid is not used for Timeout, and ht is only used for
                ''' Timeout.
                ''' </summary>
                Private Sub AddRemoveTimout(ByVal art As AddRemtimeOut, ByVal asid As DAL.OBJ.CurrentMessage.AppInfo.Appserviceids,
                                            Optional ByVal ht As Hashtable = Nothing)
                    ' Locks on the instance, which serialises calls arriving from different
                    ' threads.
                    SyncLock Me

                        Select Case art
                            Case AddRemtimeOut.Add
                                ' Duplicate adds are ignored, so the first Appserviceids
                                ' registered for a message id is the one kept.
                                If Not _dict.ContainsKey(asid.AppMessage_ID) Then _dict.Add(asid.AppMessage_ID, asid)
                            Case AddRemtimeOut.Remove
                                ' Removing an id that is not tracked does nothing.
                                If _dict.ContainsKey(asid.AppMessage_ID) Then _dict.Remove(asid.AppMessage_ID)
                            Case AddRemtimeOut.Timeout
                                ' Timed-out messages are collected first and removed afterwards,
                                ' because a Dictionary cannot be changed while its Values are
                                ' being enumerated.
                                Dim lst As Generic.List(Of DAL.OBJ.MobileAppMessage) = New Generic.List(Of DAL.OBJ.MobileAppMessage)
                                For Each app As DAL.OBJ.CurrentMessage.AppInfo.Appserviceids In _dict.Values
                                    ' An entry times out only if the database still lists it as
                                    ' unreplied and its own IsTimedOut is true; a Nothing ht times
                                    ' out nothing. Example: ids 5 and 7 are tracked, ht holds only
                                    ' 7, and both are past their time: only 7 is rejected and 5
                                    ' stays tracked.
                                    If ht IsNot Nothing AndAlso ht.ContainsKey(app.AppMessage_ID) AndAlso app.IsTimedOut Then
                                        lst.Add(app.Mam)
                                    End If
                                Next
                                For Each mam As DAL.OBJ.MobileAppMessage In lst
                                    ' Entries are removed by the message's PrimaryKey before
                                    ' rejection runs, so the next sweep does not pick them up
                                    ' again.
                                    _dict.Remove(mam.PrimaryKey)
                                Next
                                ' Rejection runs while the lock is still held, so its database
                                ' saves and list notifications finish before any other add or
                                ' remove can proceed.
                                If lst.Count > 0 Then ApprejectInfo.Handlerejects(lst, _parent._MobileAppMsgHandler, ApprejectInfo.RejectType.Timeout)
                        End Select
                    End SyncLock
                End Sub

                ''' <summary>
                ''' Called when a current message closes; it stops tracking every app service id
                ''' listed under its MobileAppInfo, so none of them can time out later.
                ''' </summary>
                Public Sub Closecall(cm As DAL.OBJ.CurrentMessage)
                    For Each i As DAL.OBJ.CurrentMessage.AppInfo.Appserviceids In cm.MobileAppInfo.lst
                        AddRemoveTimout(AddRemtimeOut.Remove, i)
                    Next
                End Sub

                Public Sub AddAppSid(asid As DAL.OBJ.CurrentMessage.AppInfo.Appserviceids)
                    AddRemoveTimout(AddRemtimeOut.Add, asid)
                End Sub

                ''' <summary>
                ''' The unreplied set is fetched from the database before taking the lock. The new
                ''' Hashtable is immediately replaced by the query result.
                ''' </summary>
                Public Sub Runtimeouts()
                    Dim ht As Hashtable = New Hashtable
                    ht = DAL.OBJ.MobileAppMessage.DB.GetUnRepliedMessages()

                    AddRemoveTimout(AddRemtimeOut.Timeout, Nothing, ht)
                End Sub

            End Class

            Partial Private Class ApprejectInfo
                ''' <summary>
                ''' Passed to update and written into the log line; only Timeout also sets the
                ''' database status of the messages to RejectTimeout.
                ''' </summary>
                Friend Enum RejectType
                    User = 1
                    Timeout = 2
                End Enum
                ''' <summary>
                ''' The current message that every grouped app message belongs to; when it is
                ''' Nothing, update skips all user and save steps.
                ''' </summary>
                Private _cm As DAL.OBJ.CurrentMessage
                Private _parent As MobileAppMsgHandler

                ''' <summary>
                ''' Undoes the assignment after app messages are rejected. It reallows escalation
                ''' for each message, unassigns and saves each listed user, then saves the current
                ''' message and its message data. The service list change is raised only if at least
                ''' one user was cleared. For timeouts, every grouped message is then marked
                ''' RejectTimeout.
                ''' </summary>
                Public Sub update(rtype As RejectType)
                    If Me._cm IsNot Nothing Then
                        Dim upmess As Boolean
                        For Each mam As DAL.OBJ.MobileAppMessage In lstmam
                            Me._cm.EH.ReallowEscalation(mam.Escalation_ID)
                        Next
                        For Each ua As DAL.OBJ.UserAvailable In lstua
                            ' RemoveCm returns the user's link record for this current message, if
                            ' there is one, and that row is deleted so the user no longer holds
                            ' the message.
                            Dim uacm As DAL.OBJ.UserAvailCM = ua.RemoveCm(Me._cm)
                            If uacm IsNot Nothing Then DAL.OBJ.UserAvailCM.DB.Delete(uacm)
                            ' The message is recorded as rejected or escalated for this user
                            ' before the user is taken off the current message.
                            ua.AddRejectedorEscalatedCurrentMessage(Me._cm)
                            Me._cm.RemoveUser(ua)
                            Me._uh.NotifylistChange(ua)
                            upmess = True
                            DAL.OBJ.UserAvailable.DB.SaveObject(ua)
                        Next
                        ' Cleared after the loop so that a manual assignment does not outlive the
                        ' rejection.
                        Me._cm.Manual_User = Nothing
                        DAL.OBJ.CurrentMessage.DB.SaveObject(Me._cm)

                        DAL.OBJ.MessageData.DB.SaveObject(Me._cm.MessageData_Parent)
                        ' Reaches the service's list-change notification through the parent chain;
                        ' it is raised only when a user was actually removed.
                        If upmess Then Me._parent._parent._parent.OnListChange()

                    End If

                    If rtype = RejectType.Timeout Then
                        ' Collects the primary keys of all grouped messages so their status is
                        ' updated in a single call; s is passed in empty.
                        Dim ids As Generic.List(Of Integer) = New Generic.List(Of Integer)
                        For Each mam In lstmam
                            ids.Add(mam.PrimaryKey)
                        Next
                        Dim s As String = ""
                        DAL.OBJ.MobileAppMessage.DB.UpdateMessageStatus(ids, NMApp.MobileApp.AppStatusTypes.RejectTimeout, s)
                    End If
                End Sub

                ''' <summary>
                ''' Shared single-message version of the reject path. It reallows escalation, finds
                ''' the user by the mobile-app device that received the message, then unassigns and
                ''' saves. If no user matches the device, only the escalation changes. Unlike
                ''' update, it refreshes message data through UpdateMessageData before saving and
                ''' always raises OnListChange when a user is found.
                ''' </summary>
                Public Shared Sub ClearUserandEscalationSave(ByVal sb As ServiceBase, cm As DAL.OBJ.CurrentMessage,
                                                             mam As DAL.OBJ.MobileAppMessage)
                    Dim uh = sb.UsersHandler
                    cm.EH.ReallowEscalation(mam.Escalation_ID)
                    Dim ua As DAL.OBJ.UserAvailable = uh.GetUserByDevicePk(DeviceTypes.MobileApp, mam.ServiceDevice_ID)
                    If ua IsNot Nothing Then
                        Dim uacm As DAL.OBJ.UserAvailCM = ua.RemoveCm(cm)
                        If uacm IsNot Nothing Then DAL.OBJ.UserAvailCM.DB.Delete(uacm)
                        cm.RemoveUser(ua)
                        uh.NotifylistChange(ua)
                        DAL.OBJ.UserAvailable.DB.SaveObject(ua)
                        cm.Manual_User = Nothing
                        DAL.OBJ.CurrentMessage.DB.SaveObject(cm)
                        cm.UpdateMessageData()
                        DAL.OBJ.MessageData.DB.SaveObject(cm.MessageData_Parent)
                        sb.OnListChange()
                    End If
                End Sub

                ''' <summary>
                ''' Writes one debug line per current message. The line holds the app message ids,
                ''' device ids, number of users cleared and the longest time since any of the
                ''' messages was sent.
                ''' </summary>
                Private Shared Sub LogReject(ByVal ari As ApprejectInfo, ByVal rtype As RejectType)
                    ' Produce a single log line for a rejected mobile-app message.
                    Try
                        Dim amids As New Generic.List(Of String)
                        Dim deviceIds As New Generic.List(Of String)
                        ' -1 marks that no message had a valid send time and is printed as
                        ' unknown.
                        Dim longestHoldSec As Double = -1
                        For Each mam As DAL.OBJ.MobileAppMessage In ari.lstmam
                            amids.Add(mam.PrimaryKey.ToString)
                            deviceIds.Add(mam.ServiceDevice_ID.ToString)
                            ' Messages whose TimeSent is the empty date are skipped so they cannot
                            ' inflate the hold time. Example: messages sent 90.4 and 30 seconds
                            ' ago give heldSec=90.
                            If mam.TimeSent > GPI.Dates.Standard.EMPTYDATE Then
                                Dim secs As Double = Now.Subtract(mam.TimeSent).TotalSeconds
                                If secs > longestHoldSec Then longestHoldSec = secs
                            End If
                        Next
                        Dim cmid As String = "?"
                        ' Reading the key is guarded separately, so a failure leaves "?" in the
                        ' line instead of losing the whole log entry.
                        Try
                            If ari._cm IsNot Nothing Then cmid = ari._cm.PrimaryKey.ToString
                        Catch
                        End Try
                        DF.DebugWrite("MOBILE_UNSEND reason=" & rtype.ToString &
                                  " cm=" & cmid &
                                  " mam=" & String.Join(",", amids) &
                                  " devices=" & String.Join(",", deviceIds) &
                                  " attendantsCleared=" & CStr(ari.lstua.Count) &
                                  " heldSec=" & If(longestHoldSec < 0, "unknown", CInt(longestHoldSec).ToString) &
                                  " - the alert has been taken back off this handset and the attendant unassigned; it will re-route or escalate from here")
                    Catch
                        'never let logging break the reject flow
                    End Try
                End Sub

                ''' <summary>
                ''' Groups rejected messages by CurrentMessage_ID so each current message is logged
                ''' and updated once. Example: messages A and B for current message 10 and C for 11
                ''' produce two ApprejectInfo objects, the first holding A and B.
                ''' </summary>
                Public Shared Sub Handlerejects(ByVal lst As Generic.List(Of DAL.OBJ.MobileAppMessage), ByVal parent As MobileAppMsgHandler,
                                                ByVal rtype As RejectType)
                    Dim dict As Generic.Dictionary(Of Integer, ApprejectInfo) = New Generic.Dictionary(Of Integer, ApprejectInfo)
                    For Each mam As DAL.OBJ.MobileAppMessage In lst
                        Dim ari As ApprejectInfo
                        If Not dict.ContainsKey(mam.CurrentMessage_ID) Then
                            ari = New ApprejectInfo(mam, parent)
                            dict.Add(mam.CurrentMessage_ID, ari)
                        Else
                            ari = dict(mam.CurrentMessage_ID)
                            ari.AddMam(mam)
                        End If
                    Next
                    ' Each group's log line is written before update saves anything for it.
                    For Each ari In dict.Values
                        LogReject(ari, rtype)
                        ari.update(rtype)
                    Next
                End Sub

            End Class
        End Class


        ''' <summary>
        ''' Attaches a birthday alert to an incoming current message when the member's birthday is
        ''' close and the alert covers the member's group and zone. It also resets the customers'
        ''' birthday-notified flags once the settings say a clear is due.
        ''' </summary>
        Public Class BirthDayHandler
            Inherits AlertHandlerBase

            ''' <summary>
            ''' Birthday alerts loaded in Init; GetAlert returns the first of these that matches.
            ''' </summary>
            Private _alerts As Generic.List(Of DAL.OBJ.Alert) = New Generic.List(Of DAL.OBJ.Alert)
            Private _parent As ServiceBase
            Private _lastCleardate As Date = GPI.Dates.Standard.EMPTYDATE

            ''' <summary>
            ''' Member settings loaded in Init. They decide when the notified flags are cleared and
            ''' are handed to each customer that is looked up.
            ''' </summary>
            Private _ms As DAL.OBJ.MemberSetting

            Friend Sub New(ByVal parent As ServiceBase)
                MyBase.New(parent._MessageHandler)
                Me._parent = parent
            End Sub


            Protected Overrides ReadOnly Property GetalertType As AlertTypes
                Get
                    Return AlertTypes.BirthdayAlert
                End Get
            End Property

            ''' <summary>
            ''' Settings must load before ClearBirthdays runs, because ClearBirthdays does nothing
            ''' while _ms is Nothing.
            ''' </summary>
            Public Overrides Sub Init()
                Me._ms = DAL.OBJ.MemberSetting.DB.GetSettings

                MyBase.Init()
                Me._alerts = DAL.OBJ.Alert.DB.GetAllFromType(AlertTypes.BirthdayAlert)
                Me.ClearBirthdays()
            End Sub

            ''' <summary>
            ''' Reloads settings and alerts by running Init again, which can also trigger a clear.
            ''' </summary>
            Friend Overrides Sub Refresh()
                Me.Init()
            End Sub

            ''' <summary>
            ''' Uses the service's date rather than Now. When ShouldClear reports a clear is due,
            ''' the date is stored as LastBirthDayClear and the customers' flags are cleared in the
            ''' database. Only that one setting property is then saved.
            ''' </summary>
            Private Sub ClearBirthdays()
                If Me._ms IsNot Nothing Then
                    Dim d As Date = Me._parent.Getdate

                    If Me._ms.ShouldClear(d) Then
                        Me._ms.LastBirthDayClear = d
                        DAL.OBJ.Customer.DB.ClearBithdayNotified(d)
                        DAL.OBJ.MemberSetting.DB.SaveObjectOneProperty(Me._ms, DAL.OBJ.MemberSetting.Prop.LastBirthDayClear)
                    End If
                End If
            End Sub

            ''' <summary>
            ''' Returns the first loaded alert that matches the customer's group and the message's
            ''' zone, but only when the birthday is close. cust is set ByRef whenever the member
            ''' lookup succeeds, even if no alert is returned. Only customers not yet notified are
            ''' found, so a notified member gets no second alert. dtnow is not used; Now is.
            ''' </summary>
            Private Overloads Function GetAlert(cm As DAL.OBJ.CurrentMessage, dtnow As Date, ByRef cust As DAL.OBJ.Customer) As DAL.OBJ.Alert
                If cm.Memberid = "" Then Return Nothing

                cust = DAL.OBJ.Customer.DB.GetOneBYIDNotNotified(cm.Memberid)
                If cust Is Nothing Then Return Nothing
                cust.SetMemsettings(_ms)
                ' The customer's own group wins; otherwise the message's group key is used, so -1
                ' is always replaced.
                Dim groupfk As Integer = -1
                If cust.MemberGroup_Parent IsNot Nothing Then
                    groupfk = cust.MemberGroup_Parent.PrimaryKey
                Else
                    groupfk = cm.MemberGroup_ParentPK
                End If

                For Each alert As DAL.OBJ.Alert In Me._alerts
                    If alert.ContainsMemberGroupPk(groupfk) AndAlso alert.ContainsZonepk(cm.ZoneId) Then
                        ' Fills a blank member name from the customer as a side effect, even when
                        ' no alert ends up being returned.
                        If cm.MemberName = "" Then cm.MemberName = cust.GetFirstName()
                        If cust.IsDOBValid Then
                            If cust.IsCloseToBirthday(alert, Now) Then
                                Return alert
                            End If
                        Else
                            DF.DebugWrite("invalid date of birth member id " & cust.MemberId)
                        End If
                    End If
                Next
                Return Nothing
            End Function

            ''' <summary>
            ''' On a match, the customer's next reverse date is computed and the customer is marked
            ''' notified and saved. Later messages for the same member then find no un-notified
            ''' customer. Returns Nothing when nothing matches.
            ''' </summary>
            Public Overrides Function CreateMessageAlert(cm As DAL.OBJ.CurrentMessage, dtnow As Date) As DAL.OBJ.CurrentMessage
                Dim c As DAL.OBJ.Customer = Nothing
                Dim alert As DAL.OBJ.Alert = GetAlert(cm, dtnow, c)
                If alert IsNot Nothing Then
                    c.NotifyReverseDate = c.GetNextreverse(alert, Now)
                    c.BirthDayNotified = True
                    DAL.OBJ.Customer.DB.UpdateBirthdayNotified(c)
                    Return cm.BuildAlertMessage(c, alert, Now)
                End If
                Return Nothing
            End Function

            ''' <summary>
            ''' Same customer lookup as GetAlert but without alert matching. It returns the customer
            ''' with settings applied, or Nothing for a blank member id or an already-notified
            ''' customer.
            ''' </summary>
            Protected Overrides Function GetAttach(cm As DAL.OBJ.CurrentMessage, dtnow As Date) As Object
                Dim cust As DAL.OBJ.Customer = Nothing

                If cm.Memberid = "" Then Return Nothing

                cust = DAL.OBJ.Customer.DB.GetOneBYIDNotNotified(cm.Memberid)
                If cust Is Nothing Then Return Nothing
                cust.SetMemsettings(_ms)
                Return cust
            End Function

            ''' <summary>
            ''' Runs on the main thread and only rechecks whether the birthday flags are due to be
            ''' cleared.
            ''' </summary>
            Public Overrides Sub RunOnMainThread(dtnow As Date)
                Me.ClearBirthdays()
            End Sub
        End Class


        Public Interface IMessagealertAlertGetter
            Function CreateMessageAlert(cm As DAL.OBJ.CurrentMessage, dtnow As Date) As DAL.OBJ.CurrentMessage
        End Interface

        Public Interface IRefreshinit
            Sub Refresh()
            Sub Init()
            Sub RunOnMainThread(ByVal dtnow As Date)
        End Interface

    End Class

#End Region

    ''' <summary>
    ''' Forwards messages from pass-through source connections to every pass-through target
    ''' connection, and each target applies its own filter. PI holds the most recently constructed
    ''' instance.
    ''' </summary>
    Public Class PassThroughInner
        Public Shared PI As PassThroughInner
        Private _decoder As Decoding.DecoderBase

        ''' <summary>
        ''' Source connections keyed by NMConnection primary key; OnReceiveMessage drops text from
        ''' keys that are not in here.
        ''' </summary>
        Private _dictconInput As Generic.Dictionary(Of Integer, PassInnconnection) = New Generic.Dictionary(Of Integer, PassInnconnection)
        Private _DictConTarget As Generic.Dictionary(Of Integer, PassOutConnection) = New Generic.Dictionary(Of Integer, PassOutConnection)

        ''' <summary>
        ''' Byte buffer that also carries the decoded current message, so targets can filter on it.
        ''' </summary>
        Public Class BaWithCurrentMessage
            Inherits TComm.AGarlaNo.BawithSoc
            Public Property cm As DAL.OBJ.CurrentMessage

            Public Sub New(ba As CR.Bytes.ByteAppender)
                MyBase.New(ba)
            End Sub

            Public Sub New(msg As String, cm As DAL.OBJ.CurrentMessage)
                MyBase.New(msg)
                Me.cm = cm
            End Sub
        End Class


        Public Class PassInnconnection
            Implements NMLogic.LogicServiceFuncs.IPassInConnection
            Private _parent As PassThroughInner
            Private _nmcon As DAL.OBJ.NMConnection

            Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection, ByVal parent As PassThroughInner)
                Me._parent = parent
                Me._nmcon = nmcon
            End Sub

            ''' <summary>
            ''' Wraps the received text and passes it, with this connection's settings, to the
            ''' parent for decoding.
            ''' </summary>
            Public Sub OnReceiveMessage(msg As String) Implements IPassInConnection.OnReceiveMessage
                Dim ba As TComm.AGarlaNo.BawithSoc = New TComm.AGarlaNo.BawithSoc(msg)
                Me._parent.OnReceiveBytes(ba, Me._nmcon)
            End Sub

        End Class

        ''' <summary>
        ''' Outgoing target connection; its OnReceiveBytes returns Nothing, so data arriving from
        ''' the target gets no reply.
        ''' </summary>
        Public Class PassOutConnection
            Inherits TComm.AGarlaNo.Client.SocClentWithReConnect

            Private _filter As DAL.OBJ.PassThroughFilter

            Public Sub New(nmcon As DAL.OBJ.NMConnection)
                MyBase.New(nmcon)
            End Sub

            Public Property Filter As DAL.OBJ.PassThroughFilter
                Get
                    Return Me._filter
                End Get
                Set(value As DAL.OBJ.PassThroughFilter)
                    Me._filter = value
                End Set
            End Property

            Public Overrides Function OnReceiveBytes(ba As TComm.AGarlaNo.BawithSoc) As TComm.AGarlaNo.BawithSoc
                Return Nothing
            End Function

            ''' <summary>
            ''' With no filter, every buffer is sent. With a filter and a current message, it is
            ''' sent only if the filter allows it and the connection is running. With a filter but
            ''' no current message, it is sent only when the filter has no conditions. The
            ''' connection check applies only in the filtered-with-message case.
            ''' </summary>
            Public Overridable Sub HandleCurrentMessage(ba As BaWithCurrentMessage)
                If Me._filter Is Nothing Then
                    'We have no filter setting allow to save time.
                    Me.SendBuff(ba, False)
                Else
                    If ba.cm IsNot Nothing Then
                        If _filter.Allow(ba.cm) AndAlso Me.IsConnectedandRunning Then
                            Me.SendBuff(ba, False)
                        End If
                    Else
                        'Mus have a CurrentMessage or we have no filter yet.
                        If Not _filter.HasFilter Then Me.SendBuff(ba, False)
                    End If
                End If
            End Sub

        End Class

        Public Sub New()
            ' Constructing another instance replaces PI.
            PI = Me

            ' Both dictionaries are replaced here, on top of the field initialisers.
            Me._decoder = New Decoding.DecoderBase(False)
            Me._dictconInput = New Generic.Dictionary(Of Integer, PassInnconnection)
            Me._DictConTarget = New Generic.Dictionary(Of Integer, PassOutConnection)
        End Sub

        Protected Sub debugwrite(msg As String)
            NMApp.Debugging.PassThroughDebugger.This.DebugWrite(msg)
        End Sub

        Protected Sub Logex(preamble As String, ex As Exception)
            NMApp.Debugging.PassThroughDebugger.This.WriteEX(preamble, ex)
        End Sub

        ''' <summary>
        ''' Creates connections for the source and target NMConnections, skipping keys already
        ''' present so that repeated calls keep existing objects. It then loads filters and
        ''' refreshes the decoder. An exception is logged and stops the rest of the setup.
        ''' </summary>
        Public Overridable Sub InitMe()
            Try
                For Each nmcon As DAL.OBJ.NMConnection In DAL.OBJ.NMConnection.DB.ZGetPassthroughSourcecons
                    If Not Me._dictconInput.ContainsKey(nmcon.PrimaryKey) Then
                        Dim con As PassInnconnection = New PassInnconnection(nmcon, Me)
                        Me._dictconInput.Add(nmcon.PrimaryKey, con)
                    End If

                Next

                For Each nmcon As DAL.OBJ.NMConnection In DAL.OBJ.NMConnection.DB.GetNMConnections(NMApp.ConnectionTargets.PassthroughTarget)
                    ' A PassOutConnection is built for each target row even when its key is
                    ' already present; only the first one is kept.
                    Dim poco As PassOutConnection = New PassOutConnection(nmcon)
                    If Not Me._DictConTarget.ContainsKey(nmcon.PrimaryKey) Then
                        Me._DictConTarget.Add(nmcon.PrimaryKey, poco)
                    End If
                Next

                Me.Refresh()
            Catch ex As Exception
                DF.WriteEX("", ex)
            End Try

        End Sub

        ''' <summary>
        ''' Gives each filter to the target whose connection key matches and ignores filters for
        ''' unknown targets. A target with no filter row keeps its previous filter, or Nothing.
        ''' </summary>
        Public Sub Refresh()
            Dim lst As Generic.List(Of DAL.OBJ.PassThroughFilter) = DAL.OBJ.PassThroughFilter.DB.GetPassthroughFilters
            For Each pf As DAL.OBJ.PassThroughFilter In lst
                If Me._DictConTarget.ContainsKey(pf.NMConnection_Parent.PrimaryKey) Then
                    Me._DictConTarget(pf.NMConnection_Parent.PrimaryKey).Filter = pf
                End If
            Next

            Me._decoder.Refresh()
        End Sub

        Public ReadOnly Property Decoder As Decoding.DecoderBase
            Get
                Return Me._decoder
            End Get
        End Property

        ''' <summary>
        ''' Used for text that has already been decoded. It is forwarded to every target only if
        ''' nmpk is a known source. When cm is Nothing, each filter's HasFilter decides.
        ''' </summary>
        Public Sub OnReceiveMessage(msg As String, nmpk As Integer, cm As DAL.OBJ.CurrentMessage)
            Dim ba As BaWithCurrentMessage = New BaWithCurrentMessage(msg, cm)
            If Me._dictconInput.ContainsKey(nmpk) Then
                For Each pocco As PassOutConnection In Me._DictConTarget.Values
                    pocco.HandleCurrentMessage(ba)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Decodes raw text from a source connection; input the decoder cannot turn into a current
        ''' message is dropped and never forwarded.
        ''' </summary>
        Public Sub OnReceiveBytes(ba As TComm.AGarlaNo.BawithSoc, nmcon As DAL.OBJ.NMConnection)
            Dim cm As DAL.OBJ.CurrentMessage = Me._decoder.Decode(ba.GetString, nmcon.PrimaryKey, Nothing)
            If cm IsNot Nothing Then
                Dim ba2 As BaWithCurrentMessage = New BaWithCurrentMessage(ba)
                ba2.cm = cm
                For Each pocco As PassOutConnection In Me._DictConTarget.Values
                    pocco.HandleCurrentMessage(ba2)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Connects only the targets; source connections are not connected here.
        ''' </summary>
        Public Sub Connect()
            For Each con As PassOutConnection In Me._DictConTarget.Values
                con.Connect()
            Next
        End Sub

        Public Sub Close()
            For Each con As PassOutConnection In Me._DictConTarget.Values
                con.Close()
            Next
        End Sub

        ''' <summary>
        ''' Maps the connection's splitter type to a splitter carrying its settings; unknown types
        ''' are logged and return Nothing.
        ''' </summary>
        Private Shared Function GetSplitter(nmcon As DAL.OBJ.NMConnection) As SplitterBase
            Dim S As DAL.OBJ.Splitter = nmcon.Splitter_Parent
            Dim sp As SplitterBase
            Select Case S.SplitterType
                Case NMApp.Splitters.startendchar
                    sp = New StartEndCharSplitter
                    sp.SplitterInfo = S
                Case NMApp.Splitters.norepeatspace
                    sp = New NoRepeatSplitter
                    sp.SplitterInfo = S
                Case NMApp.Splitters.genericstartend
                    sp = New GenericStartEndSplitter
                    sp.SplitterInfo = S
                Case Else
                    sp = Nothing
                    DF.DebugWrite("splitter not Found")
            End Select

            Return sp
        End Function

        ''' <summary>
        ''' Returns Nothing for an unknown source key.
        ''' </summary>
        Public Function GetInputConHandler(pk As Integer) As PassInnconnection
            If Me._dictconInput.ContainsKey(pk) Then
                Return Me._dictconInput(pk)
            End If
            Return Nothing
        End Function
    End Class

    Partial Public Class CashTraxConnection
        Inherits MessageHandler.CurrentMessageHolderBase
        Implements NMLogic.LogicServiceFuncs.IMessageSourceCon

        ''' <summary>
        ''' Server socket that receives CashTrax traffic and is given this object as its owner.
        ''' </summary>
        Private _con As CashTraxConServerSocket
        Private _sf As ServiceBase
        Private _nmcs As DAL.OBJ.NMConTraxSettings
        Private _OutPutConnectionList As Objects.OutPutConnectionList

        Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection, ByVal parent As ServiceBase)
            ' A Nothing parent passes Nothing to the base instead of failing on
            ' parent._MessageHandler.
            MyBase.New(If(parent IsNot Nothing, parent._MessageHandler, Nothing))
            Me._sf = parent
            Me._con = New CashTraxConServerSocket(nmcon, Me)
            Me._nmcs = DAL.OBJ.NMConTraxSettings.DB._GetParent(nmcon)

        End Sub

        Public ReadOnly Property Con As CashTraxConServerSocket
            Get
                Return Me._con
            End Get
        End Property

        ''' <summary>
        ''' Returns the ServiceBase passed to the constructor unless the setter has replaced it.
        ''' </summary>
        Public Property ServiceFuncs As NMLogic.LogicServiceFuncs.IServiceFunctions Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.ServiceFuncs
            Get
                Return Me._sf
            End Get
            Set(value As NMLogic.LogicServiceFuncs.IServiceFunctions)
                Me._sf = value
            End Set
        End Property

        ''' <summary>
        ''' Always True, so messages from this source are added automatically.
        ''' </summary>
        Public ReadOnly Property AutoAddMessages As Boolean Implements IMessageSourceCon.AutoAddMessages
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property IsConnected As Boolean Implements IMessageSourceCon.IsConnected
            Get
                Return Me._con.IsConnected
            End Get
        End Property


        ''' <summary>
        ''' Always False: the socket stays open instead of connecting again for each message.
        ''' </summary>
        Public ReadOnly Property ConnectEachTime As Boolean Implements IMessageSourceCon.ConnectEachTime
            Get
                Return False
            End Get
        End Property

    End Class

End Class
