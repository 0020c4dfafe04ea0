' Decides when sensor, base-unit and queue-count conditions should become alert messages, and adds
' those messages to the message handler. SensorAlertHandler2 is polled on the main thread. On each
' poll it reloads the sensors and lets BaseUnitAlarmBuilder raise a timeout alert for a base unit.
' It then passes each sensor to that sensor's MessageFireer, which updates per-alert-type state
' holders and asks each AlertandMessageState whether an abnormal prompt or a reset is due. Each
' alert collected this way becomes a CurrentMessage through CreateAlert and AddMessageSpawn, which
' register, save and escalate it. Init must run before polling so the fireers and alert
' definitions exist.
Imports DAL
Imports DAL.OBJ
Imports GPI.Dates.Standard
Imports DORMERIX.Dicts
Imports NMApp

Partial Public Class ServiceBase
    Inherits CR.ThreadClasses.SafeNewThread
    Implements NMLogic.LogicServiceFuncs.IServiceFunctions

    Partial Public Class MessageHandler
        Inherits ADebug.FileWriterObject
        Implements DAL.Interfaces.IMessageHandler

        Partial Friend Class QueCountWarnHandler
            Inherits CurrentMessageHolderBase



            Partial Private Class AlertwithCount
                ''' <summary>
                ''' Counts one more queued message only when its zone belongs to this alert, and
                ''' remembers that message so the alert raised later can refer to it.
                ''' </summary>
                Public Sub Incquecount(cm As CurrentMessage)
                    If _Alert.ContainsZonepk(cm.ZoneId) Then
                        _Alert.TotalValue += 1
                        _cm = cm
                    End If
                End Sub
                ''' <summary>
                ''' Clears the alerted time only once the count is back to zero, so a count that
                ''' drops but stays above zero keeps the repeat delay running.
                ''' </summary>
                Public Sub ResetifbelowCount()
                    If _Alert.TotalValue = 0 Then
                        _dateAlerted = EMPTYDATE
                    End If
                End Sub
                ''' <summary>
                ''' Gives the first alert as soon as the count reaches MaxValue. After that, it
                ''' gives repeats only once PromptDelayInMinutes have passed since the last alert.
                ''' For example, with a delay of 5 and an alert at 10:00, a call at 10:04 returns
                ''' False. A call at 10:06 with the count still at or above MaxValue returns True
                ''' and moves the alerted time to 10:06.
                ''' </summary>
                Public Function ShouldCreateAlert(dtnow As DateTime) As Boolean
                    If _dateAlerted = EMPTYDATE Then
                        If _Alert.TotalValue >= _Alert.MaxValue Then
                            setCreated(dtnow)
                            Return True
                        End If
                    ElseIf dtnow > DateAdd(DateInterval.Minute, _Alert.PromptDelayInMinutes, _dateAlerted) Then
                        If _Alert.TotalValue >= _Alert.MaxValue Then
                            setCreated(dtnow)
                            Return True
                        End If
                    End If
                    Return False
                End Function
                ''' <summary>
                ''' Stamps the alerted time that ShouldCreateAlert measures the repeat delay from.
                ''' </summary>
                Public Sub setCreated(dtnow As DateTime)
                    _dateAlerted = dtnow
                End Sub

                ''' <summary>
                ''' Last queued message counted for this alert by Incquecount.
                ''' </summary>
                Public ReadOnly Property CM As DAL.OBJ.CurrentMessage
                    Get
                        Return _cm
                    End Get
                End Property
            End Class

        End Class

        ''' <summary>
        ''' Per-sensor memory of when an alarm was last sent and whether its reset was already sent.
        ''' IsHigh is only stored here; none of the shown methods read it.
        ''' </summary>
        Friend Class AlarmsentChecker
            Protected _LastSendDate As DateTime = EMPTYDATE
            Protected _AlarmSent As Boolean
            Protected _AlarmResetSent As Boolean
            Public IsHigh As Boolean
            Friend Sub New(ishigh As Boolean)
                Me.IsHigh = ishigh
            End Sub
            ''' <summary>
            ''' Returns True when a send must be suppressed and False when the caller may send,
            ''' recording the send at the same time. For example, with ReAlarmMinutes 15 and a last
            ''' send at 10:00, a call at 10:10 returns True. A call at 10:16 returns False and makes
            ''' 10:16 the new last send.
            ''' </summary>
            Friend Function AlertSent(dtnow As DateTime,
                                      ans As DAL.OBJ.AnaSensor) As Boolean
                Dim tspan As New TimeSpan(0, ans.ReAlarmMinutes, 0)
                If _LastSendDate = EMPTYDATE Or dtnow > _LastSendDate + tspan Then
                    _LastSendDate = dtnow
                    _AlarmSent = True
                    Return False
                Else
                    Return True
                End If
            End Function
            ''' <summary>
            ''' One-shot latch: the first call after a clear returns True and sets the flag, and
            ''' later calls return False until ClearResetSent runs.
            ''' </summary>
            Public Function ShouldSendReset() As Boolean
                If Not _AlarmResetSent Then
                    _AlarmResetSent = True
                    Return True
                End If
                Return False
            End Function
            ''' <summary>
            ''' Re-arms ShouldSendReset so the next reset can be sent.
            ''' </summary>
            Public Sub ClearResetSent()
                If _AlarmResetSent Then
                    _AlarmResetSent = False
                End If
            End Sub

            Public ReadOnly Property IsResetSent As Boolean
                Get
                    Return _AlarmResetSent
                End Get
            End Property

            ''' <summary>
            ''' Forgets the last send so the next AlertSent call returns False, and drops AlarmSent
            ''' so no second reset is generated.
            ''' </summary>
            Friend Sub ClearAlertSent()
                _LastSendDate = EMPTYDATE
                _AlarmSent = False
            End Sub
            Public ReadOnly Property AlarmSent As Boolean
                Get
                    Return _AlarmSent
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Main handler for sensor alerts. It keeps one MessageFireer per sensor primary key and a
        ''' builder for base-unit timeout alerts, and owns the CurrentMessages it spawns through the
        ''' inherited _cmList.
        ''' </summary>
        Public Class SensorAlertHandler2
            Inherits CurrentMessageHolderBase
            Private _BaseUnitAlarmBuilder As BaseUnitAlarmBuilder
            Private _anasensorlst As List(Of OBJ.AnaSensor)

            ''' <summary>
            ''' Keyed by sensor primary key. It is filled only in Init, so a sensor that appears
            ''' later gets no fireer and is skipped while polling.
            ''' </summary>
            Private _dictmf As New Dictionary(Of Integer, MessageFireer)
            Private _dictBaseUnit As New Dictionary(Of Integer, OBJ.SensorBaseUnit)
            ''' <summary>
            ''' Time of the last poll that did work, used to throttle RunOnMainThread.
            ''' </summary>
            Private _lastTimerun As Date = EMPTYDATE
            Sub New(ByVal msgHandler As MessageHandler)
                MyBase.New(msgHandler)
                _BaseUnitAlarmBuilder = New BaseUnitAlarmBuilder(Me)
            End Sub

            Public ReadOnly Property analst As List(Of OBJ.AnaSensor)
                Get
                    Return _anasensorlst
                End Get
            End Property

            ''' <summary>
            ''' Loads the base-unit alert, then the sensors, and creates one fireer per distinct
            ''' primary key; a repeated key keeps the first fireer. Alerts are attached last because
            ''' AddAlerts needs the fireers to exist.
            ''' </summary>
            Public Overrides Sub Init()
                _BaseUnitAlarmBuilder.Init()
                _anasensorlst = OBJ.AnaSensor.DB.GetAnaSensorsandcategory
                For Each sensor In _anasensorlst
                    If Not _dictmf.ContainsKey(sensor.PrimaryKey) Then
                        Dim MF As New MessageFireer(sensor)
                        _dictmf.Add(sensor.PrimaryKey, MF)
                    End If
                Next
                AddAlerts()
            End Sub

            ''' <summary>
            ''' Offers every sensor alert to every fireer, skipping minimum-queue-size alerts; each
            ''' fireer keeps only the alerts that cover its sensor's category.
            ''' </summary>
            Private Sub AddAlerts()
                Dim allist As List(Of OBJ.Alert) = OBJ.Alert.DB.GetSensorAlerts
                For Each al In allist
                    If al.AlertType <> AlertTypes.MinimumQueSizeAlert Then
                        For Each MF In (_dictmf.Values)
                            MF.AddAlert(al)
                        Next
                    End If
                Next
            End Sub

            Dim _ANS As OBJ.AnaSensor = Nothing
            ''' <summary>
            ''' When set, polling handles only this sensor instead of the freshly loaded list.
            ''' </summary>
            Public Property ANS As OBJ.AnaSensor
                Get
                    Return _ANS
                End Get
                Set(value As OBJ.AnaSensor)
                    _ANS = value
                End Set
            End Property
            ''' <summary>
            ''' Does work at most once every 3 seconds. Base units are checked against the full
            ''' reloaded list before the list is narrowed to ANS, so base-unit timeouts are still
            ''' watched while one sensor is singled out. For each sensor that has a fireer, every
            ''' alert a state object reports as due becomes one spawned message.
            ''' </summary>
            Public Overrides Sub RunOnMainThread(dtnow As Date)
                If _lastTimerun.AddSeconds(3) <= dtnow Then
                    _lastTimerun = dtnow
                    Dim _ANSList = OBJ.AnaSensor.DB.GetAnaSensorsandcategory

                    _BaseUnitAlarmBuilder.CheckBaseUnits(_ANSList, dtnow)
                    If _ANS IsNot Nothing Then
                        _ANSList.Clear()
                        _ANSList.Add(_ANS)
                    End If
                    For Each sensor In _ANSList
                        If _dictmf.ContainsKey(sensor.PrimaryKey) Then
                            Dim stlist As List(Of OBJ.AnaSensor.AlamSateOBJBase) = _dictmf(sensor.PrimaryKey).GetListUpdatefromANS(sensor)
                            For Each tp In stlist
                                For Each al In tp.Lstal
                                    Dim cm = CreateAlert(tp, al, Now)
                                    Dim esc As New Escalation
                                    esc.EscalationLevel = 1
                                    MessageBuilder.Inst.Initrefresh(Nothing, True)
                                    Me.AddMessageSpawn(cm)
                                Next
                            Next
                        End If

                    Next


                End If
            End Sub
            ''' <summary>
            ''' Builds an alert message for a sensor state. It has no member, a machine id of 0 and
            ''' the sensor name as its machine string, and it takes its zone and zone sequence from
            ''' the sensor. The notify event and escalation group come from the alert. The state
            ''' object is attached to the message, and the alert type is carried in
            ''' CustomMapping_ID3.
            ''' </summary>
            Friend Function CreateAlert(so As OBJ.AnaSensor.AlamSateOBJBase, al As OBJ.Alert, dtnow As DateTime) As OBJ.CurrentMessage
                Dim cm As CurrentMessage
                cm = New CurrentMessage(OutMessageType.Alert)
                DF.DebugWrite("creating alert for " + al.NotName)
                cm.Memberid = ""
                cm.MemberName = ""
                cm.Machine_IDString = so.ANS.SensorName
                cm.Machine_ID = 0
                cm.NotifyEvent_Parent = al.NotifyEvent_Parent
                cm.Zone_Parent = so.ANS.Zone_Parent
                cm.ZoneSequence_Parent = so.ANS.ZoneSequence_Parent
                cm.EscalationGroup_Parent = al.EscalationGroup_Parent
                cm.MemberGroup_Parent = Nothing
                cm.Time_Received = dtnow
                cm.Alert_Parent = al
                cm.AlertAttachment = so
                cm.CustomMapping_ID3 = al.AlertType
                Return cm
            End Function

            ''' <summary>
            ''' Re-reads the alert definitions for the existing fireers and reloads the base-unit
            ''' alert; the fireer set itself is not rebuilt.
            ''' </summary>
            Friend Overrides Sub Refresh()
                AddAlerts()
                _BaseUnitAlarmBuilder.Refresh()
            End Sub

            ''' <summary>
            ''' Works on a snapshot taken by AddAllToList, so that messages flagged ToBeDeleted can
            ''' be removed from _cmList while looping without changing the collection being
            ''' enumerated. Each removed message is passed on in lstdelete for deletion.
            ''' </summary>
            Public Overrides Sub AddtoDeleteListRemoveandLocally(lstdelete As List(Of CurrentMessage))
                Dim tmplist As New List(Of CurrentMessage)
                Me.AddAllToList(tmplist)
                If tmplist.Count > 0 Then
                    For Each cm In tmplist
                        If cm.ToBeDeleted Then
                            Me._cmList.Remove(cm)
                            lstdelete.Add(cm)
                        End If
                    Next
                End If

            End Sub


            ''' <summary>
            ''' The order matters. The message is initialised and linked to the handler, added
            ''' locally, refreshed and saved with no user availability entries, and only then
            ''' escalated and announced as a list change. Without a handler it is still stored and
            ''' saved, but it is not escalated and no list change is announced.
            ''' </summary>
            Public Overrides Sub AddMessageSpawn(ByVal cm As OBJ.CurrentMessage)
                If _MessageHandler IsNot Nothing Then ' the mainCurrentMessagehandler class
                    Me._MessageHandler.InitMessage(cm)
                    cm.IMH = Me._MessageHandler
                End If
                Me._cmList.Add(cm)
                cm.UpdateMessageData()
                NMLogic.DataBaseSaver.ServiceSaver.Inst.SaveMessage(cm, New List(Of OBJ.UserAvailCM))
                If _MessageHandler IsNot Nothing Then
                    cm.SpawnEscalations()
                    _MessageHandler._parent.OnListChange()
                End If
            End Sub
            ''' <summary>
            ''' Raises timeout alerts for sensor base units, using the single base-unit alert
            ''' definition and one BaseUnitAlert counter per base-unit primary key.
            ''' </summary>
            Public Class BaseUnitAlarmBuilder
                Private _BaseUnitAlert As OBJ.Alert
                ''' <summary>
                ''' Keeps per-base-unit prompt counters across polls, keyed by base-unit primary
                ''' key.
                ''' </summary>
                Private _dictBua As New Dictionary(Of Integer, BaseUnitAlert)
                Private _parent As SensorAlertHandler2
                Public Sub New(parent As SensorAlertHandler2)
                    _parent = parent
                End Sub
                ''' <summary>
                ''' Loads the base-unit alert; if it is Nothing, CheckBaseUnits does nothing.
                ''' </summary>
                Public Sub Init()
                    _BaseUnitAlert = OBJ.Alert.DB.GetBaseUnitAlert()
                End Sub

                ''' <summary>
                ''' Walks the sensors' base units and creates a counter the first time a base unit
                ''' is seen. A timed-out unit spawns a message when its counter allows, and a unit
                ''' that is not timed out has its counter reset. It returns True right after the
                ''' first message it spawns, so one call raises at most one base-unit message. If no
                ''' message is spawned, the loop ends and the function yields the Boolean default,
                ''' False.
                ''' </summary>
                Public Function CheckBaseUnits(Of t As OBJ.AnaSensor)(lst As List(Of t), dtnow As Date) As Boolean
                    Dim dictbu As New Dictionary(Of Integer, OBJ.SensorBaseUnit)
                    If _BaseUnitAlert Is Nothing Then
                        Return False
                    End If
                    For Each sensor In lst
                        Dim bu As OBJ.SensorBaseUnit = sensor.SensorBaseUnit_Parent
                        ' Copies the sensor's zone sequence onto its base unit, so the message
                        ' built by BaseUnitAlert.CreateAlert carries it.
                        bu.ZoneSequence_Parent = sensor.ZoneSequence_Parent
                        Dim pk As Integer = bu.PrimaryKey
                        If Not dictbu.ContainsKey(pk) Then
                            Dim bua As BaseUnitAlert
                            If Not _dictBua.ContainsKey(pk) Then
                                bua = New BaseUnitAlert(_BaseUnitAlert, bu)
                                _dictBua.Add(pk, bua)
                            Else
                                bua = _dictBua(pk)
                            End If
                            If _BaseUnitAlert IsNot Nothing Then
                                If bu.CheckTimeoutonData(dtnow) Then
                                    If bua.ShouldSend(dtnow) Then
                                        Dim cm As CurrentMessage = bua.CreateAlert(dtnow)
                                        If cm IsNot Nothing Then
                                            _parent.AddMessageSpawn(cm)
                                            Return True
                                        End If
                                    End If
                                Else
                                    bua.reset()

                                End If
                            End If
                        End If
                    Next
                End Function

                ''' <summary>
                ''' Reloading the alert definition is all a refresh needs; the counters in _dictBua
                ''' are kept.
                ''' </summary>
                Friend Sub Refresh()
                    Me.Init()
                End Sub

                ''' <summary>
                ''' Limits how often one base unit is alerted while it stays timed out.
                ''' </summary>
                Public Class BaseUnitAlert
                    Private _al As OBJ.Alert
                    Private _bu As OBJ.SensorBaseUnit
                    Public CountSent As Integer
                    Private _lastSend As Date = EMPTYDATE
                    Public Sub New(ByVal baseUnitAlert As OBJ.Alert, ByVal bu As OBJ.SensorBaseUnit)
                        _al = baseUnitAlert
                        _bu = bu
                    End Sub
                    ''' <summary>
                    ''' Allows a send once PromptDelaySeconds have passed since the last one, up to
                    ''' PromptCount sends in a row. For example, with PromptCount 3 and a delay of
                    ''' 60, up to three sends go out at least 60 seconds apart. The next due check
                    ''' then clears the count and the last-send time and returns False, so a new
                    ''' cycle starts from a cleared state.
                    ''' </summary>
                    Public Function ShouldSend(dtnow As Date) As Boolean
                        If _lastSend.AddSeconds(_al.PromptDelaySeconds) < dtnow Then
                            If Me.CountSent < _al.PromptCount Then
                                Me.CountSent += 1
                                _lastSend = dtnow
                                Return True
                            Else
                                CountSent = 0
                                Me._lastSend = EMPTYDATE
                            End If
                        End If
                        Return False
                    End Function
                    ''' <summary>
                    ''' Called when the base unit reports data in time again, so its next timeout
                    ''' starts a fresh cycle of prompts.
                    ''' </summary>
                    Public Sub reset()
                        CountSent = 0
                        Me._lastSend = EMPTYDATE
                    End Sub
                    ''' <summary>
                    ''' Builds an alert message for a base unit. It works like the sensor version,
                    ''' but it uses the unit name and the unit's zones and attaches the base unit
                    ''' itself.
                    ''' </summary>
                    Friend Function CreateAlert(dtnow As Date) As OBJ.CurrentMessage
                        Dim cm As CurrentMessage
                        cm = New CurrentMessage(OutMessageType.Alert)
                        DF.DebugWrite("creating alert for " + _al.NotName)
                        cm.Memberid = ""
                        cm.MemberName = ""
                        cm.Machine_IDString = _bu.UnitName
                        cm.Machine_ID = 0
                        cm.NotifyEvent_Parent = _al.NotifyEvent_Parent
                        cm.Zone_Parent = _bu.Zone_Parent
                        cm.ZoneSequence_Parent = _bu.ZoneSequence_Parent
                        cm.EscalationGroup_Parent = _al.EscalationGroup_Parent
                        cm.MemberGroup_Parent = Nothing
                        cm.Time_Received = dtnow
                        cm.Alert_Parent = _al
                        cm.AlertAttachment = _bu
                        cm.CustomMapping_ID3 = _al.AlertType
                        Return cm
                    End Function
                End Class
            End Class

            ''' <summary>
            ''' Per-alert state machine for one sensor state. It holds the current message state
            ''' (normal or abnormal) and a clone of the previous one, and decides whether this alert
            ''' should fire now. Two instances are equal when their alerts share a primary key.
            ''' </summary>
            Friend Class AlertandMessageState
                Private _al As OBJ.Alert
                Private _msgStateObj As normalstateobj
                Private _prevmsgstate As normalstateobj
                Public Sub New(ByVal al As OBJ.Alert)
                    MyBase.New()
                    _al = al
                End Sub
                Friend ReadOnly Property Al As OBJ.Alert
                    Get
                        Return _al
                    End Get
                End Property

                Public Overrides Function Equals(obj As Object) As Boolean
                    Dim asm As AlertandMessageState
                    asm = TryCast(obj, AlertandMessageState)
                    If asm IsNot Nothing Then
                        Return asm._al.PrimaryKey = Me._al.PrimaryKey
                    End If
                    Return False
                End Function

                ''' <summary>
                ''' Steps run in order. A pending DestroyPrevious request moves the current state
                ''' into _prevmsgstate and clears it; with no current state, the request is just
                ''' dropped. Alarm state is saved if asked. On an alarm change the alarm is
                ''' unacknowledged, and an abnormal reading starts an abnormal state only if none
                ''' exists, so its prompt timing is kept. A normal reading keeps the old state as
                ''' previous and starts a new normal state. Finally the current state decides
                ''' whether to fire.
                ''' </summary>
                Friend Function UpdateFromso(so As OBJ.AnaSensor.AlamSateOBJBase) As Boolean
                    Dim UpdateAlert As Boolean = False
                    If _msgStateObj IsNot Nothing Then
                        If so.dth.DestroyPrevious Then
                            so.dth.DestroyPrevious = False
                            If _msgStateObj IsNot Nothing Then
                                _prevmsgstate = _msgStateObj.cloneme()
                            End If
                            _msgStateObj = Nothing
                        End If
                    Else
                        so.dth.DestroyPrevious = False
                    End If
                    If so.ShouldSaveAlarmState Then
                        so.SavealarmState()
                    End If
                    If so.AlarmChanged Then
                        so.UnAcnknowledgealarm()
                        If so.IsAbNormal Then
                            If _msgStateObj Is Nothing Then
                                If _msgStateObj IsNot Nothing Then
                                    _prevmsgstate = _msgStateObj.cloneme()
                                End If
                                _msgStateObj = New abnormalStateObj(Me, so)
                            End If
                        ElseIf Not so.IsAbNormal Then
                            If _msgStateObj IsNot Nothing Then
                                _prevmsgstate = _msgStateObj.cloneme()
                            End If
                            _msgStateObj = New normalstateobj(so)
                        End If
                    End If
                    If _msgStateObj IsNot Nothing Then
                        If _msgStateObj.UpdateStatus(so, _prevmsgstate) Then
                            UpdateAlert = True
                        End If
                    End If
                    Return UpdateAlert
                End Function

                ''' <summary>
                ''' Abnormal state: prompts repeat while the sensor stays unacknowledged.
                ''' </summary>
                Private Class abnormalStateObj
                    Inherits normalstateobj
                    Private _parent As AlertandMessageState
                    Private _creationtime As DateTime

                    ''' <summary>
                    ''' Counts the prompts sent for this abnormal episode; the first is counted by
                    ''' the initial value.
                    ''' </summary>
                    Private _promptcount As Integer = 1
                    Public Sub New(ByVal parent As AlertandMessageState, ByVal so As OBJ.AnaSensor.AlamSateOBJBase)
                        MyBase.New(so)
                        _parent = parent
                        _creationtime = Now
                    End Sub
                    ''' <summary>
                    ''' Nothing fires once the sensor is acknowledged. The first prompt waits until
                    ''' a due time is set and reached. Each later prompt waits ReAlarmMinutes after
                    ''' the previous one. For example, with 10 minutes and a first prompt at 10:00,
                    ''' the next fires at or after 10:10 and raises the prompt count to 2.
                    ''' </summary>
                    Public Overrides Function UpdateStatus(so As OBJ.AnaSensor.AlamSateOBJBase, prevmsg As normalstateobj) As Boolean
                        If so.ANS.AcknowledgedState = Sensors.AcknowlegedState.UnAkknowledged Then
                            If _LastmesssageSent = EMPTYDATE Then
                                If so.dth.DueTimeSet Then
                                    If Now >= so.dth.AlarmDueTime Then
                                        _LastmesssageSent = Now
                                        Return True
                                    End If
                                End If
                            Else
                                If Now >= DateAdd(DateInterval.Minute, so.ANS.ReAlarmMinutes, _LastmesssageSent) Then
                                    _LastmesssageSent = Now
                                    _promptcount += 1
                                    Return True
                                End If
                            End If
                        End If
                        Return False
                    End Function

                    ''' <summary>
                    ''' The clone keeps the last-sent time and prompt count, so a later normal state
                    ''' can tell whether this abnormal episode ever produced a message.
                    ''' </summary>
                    Public Overrides Function cloneme() As normalstateobj

                        Return New abnormalStateObj(Me._parent, _Createso) With {._LastmesssageSent = _LastmesssageSent, ._promptcount = _promptcount}
                    End Function
                End Class

                ''' <summary>
                ''' Normal state, and base for the abnormal one. It fires at most once, as a reset,
                ''' using _LastmesssageSent as its once-only marker.
                ''' </summary>
                Private Class normalstateobj
                    Protected _Createso As OBJ.AnaSensor.AlamSateOBJBase
                    Protected _LastmesssageSent As DateTime = EMPTYDATE
                    Public Sub New(so As OBJ.AnaSensor.AlamSateOBJBase)
                        _Createso = so
                    End Sub

                    ''' <summary>
                    ''' After an abnormal state, a reset is sent only if the abnormal state actually
                    ''' sent a message, so an alarm that never prompted gets no reset. With no
                    ''' abnormal predecessor, the first call fires and later calls do not.
                    ''' </summary>
                    Public Overridable Function UpdateStatus(so As OBJ.AnaSensor.AlamSateOBJBase, prevmsg As normalstateobj) As Boolean
                        Dim abo As abnormalStateObj
                        abo = TryCast(prevmsg, abnormalStateObj)
                        If abo IsNot Nothing Then
                            If abo._LastmesssageSent <> EMPTYDATE Then
                                If _LastmesssageSent = EMPTYDATE Then
                                    _LastmesssageSent = Now
                                    Return True
                                End If

                            End If
                            Return False
                            'we go through here because the state got fixed elsewhere, by an -ack.
                        End If
                        If _LastmesssageSent = EMPTYDATE Then
                            _LastmesssageSent = Now
                            Return True
                        End If
                        Return False
                    End Function

                    ''' <summary>
                    ''' Copies the creating state object and the last-sent time into a new normal
                    ''' state.
                    ''' </summary>
                    Public Overridable Function cloneme() As normalstateobj

                        Return New normalstateobj(Me._Createso) With {._LastmesssageSent = Me._LastmesssageSent}
                    End Function
                End Class


            End Class


            ''' <summary>
            ''' Alert decision point for one sensor. Each alert type it handles has a state holder
            ''' that turns raw sensor data into a state object, plus the alerts of that type
            ''' registered by primary key.
            ''' </summary>
            Friend Class MessageFireer

                Private _ans As OBJ.AnaSensor
                ''' <summary>
                ''' Grouped by alert type, then by alert primary key, so GetListUpdatefromANS can
                ''' fetch all alerts of one type at once.
                ''' </summary>
                Private _dictams As New HTDict(Of AlertTypes, Integer, AlertandMessageState)
                ''' <summary>
                ''' Only general, battery-low and sensor-failed alerts have holders, so alerts of
                ''' any other type are stored but never evaluated here.
                ''' </summary>
                Private _dictsv As Dictionary(Of AlertTypes, StateHolderBase)


                Public Sub New(ByVal ans As OBJ.AnaSensor)
                    MyBase.New()
                    _dictsv = New Dictionary(Of AlertTypes, StateHolderBase)
                    _ans = ans
                    _dictsv.Add(AlertTypes.GeneralSensorAlert, New StatevalueHolder(ans))
                    _dictsv.Add(AlertTypes.BatteryLowAlert, New StateBatteryHolder(ans))
                    _dictsv.Add(AlertTypes.SensorFailedAlert, New SensorFailHolder(ans))

                End Sub

                ''' <summary>
                ''' Registers the alert only when it covers this sensor's category.
                ''' </summary>
                Friend Sub AddAlert(ByVal al As OBJ.Alert)
                    If al.ContainsSensorcategory(_ans.SensorCategory_Parent) Then
                        Dim asm As New AlertandMessageState(al)
                        _dictams.Add(al.AlertType, al.PrimaryKey, asm)
                    End If
                End Sub
                ''' <summary>
                ''' Updates each state holder from the fresh sensor data and returns every resulting
                ''' state object, whether or not an alert fired. An alert that reports it is due
                ''' goes into the state object's Lstal when the state is abnormal. When the state is
                ''' normal, it is added only if the alert asks for reset messages. The caller spawns
                ''' one message per entry in Lstal.
                ''' </summary>
                Friend Function GetListUpdatefromANS(ans As OBJ.AnaSensor) As List(Of OBJ.AnaSensor.AlamSateOBJBase)
                    Dim raw As New List(Of OBJ.AnaSensor.AlamSateOBJBase)
                    Dim so As OBJ.AnaSensor.AlamSateOBJBase
                    Dim _dictsm As Dictionary(Of Integer, AlertandMessageState) = Nothing
                    For Each at In _dictsv.Keys
                        If _dictsv.ContainsKey(at) Then
                            so = _dictsv(at).UpdateState(ans)
                            raw.Add(so)
                            If _dictams.TryGetDict(at, _dictsm) Then
                                For Each asm In _dictsm.Values
                                    If asm.UpdateFromso(so) Then
                                        If Not so.IsAbNormal Then
                                            If asm.Al.ShouldSendResetMessage Then
                                                so.Lstal.Add(asm.Al)
                                            End If
                                        Else
                                            so.Lstal.Add(asm.Al)

                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                    Return raw
                End Function
            End Class

        End Class

        ''' <summary>
        ''' Base for per-sensor alert rules. Each builder has its own AlarmsentChecker, so each
        ''' rule's re-alarm window and reset are tracked separately.
        ''' </summary>
        Public MustInherit Class SensorAlertBuilderBase

            Friend alc As AlarmsentChecker = New AlarmsentChecker(False)
            Friend PK As Integer
            Friend MustOverride ReadOnly Property Atype As AlertTypes

            ''' <summary>
            ''' Returns Nothing when no message is due, otherwise an AlertInfo whose IsReset tells
            ''' an alarm from its reset.
            ''' </summary>
            Public MustOverride Function ShouldsendAlert(ans As OBJ.AnaSensor, ByVal dtnow As DateTime) As OBJ.AnaSensor.AlertInfo

            Sub New(ByVal pk As Integer)
                MyBase.New()
                Me.PK = pk
            End Sub

        End Class
        ''' <summary>
        ''' Rule for failed sensors.
        ''' </summary>
        Public Class SensorStateAlarmBuilder
            Inherits SensorAlertBuilderBase


            Sub New(ByVal pk As Integer)
                MyBase.New(pk)
            End Sub

            Friend Overrides ReadOnly Property Atype As AlertTypes
                Get
                    Return AlertTypes.SensorFailedAlert
                End Get
            End Property

            ''' <summary>
            ''' When the sensor has failed and the re-alarm window is open, the send is recorded. An
            ''' AlertInfo is built only when the failure is not acknowledged, but the recorded send
            ''' still leads to a reset later. When the sensor is good again after a recorded send,
            ''' the send is cleared and one reset is returned. Any other sensor state returns
            ''' Nothing.
            ''' </summary>
            Public Overrides Function ShouldsendAlert(ans As OBJ.AnaSensor, ByVal dtnow As DateTime) As OBJ.AnaSensor.AlertInfo
                Dim ai As OBJ.AnaSensor.AlertInfo = Nothing
                If ans.SensorState = Sensors.SensorState.SensorFailed Then
                    If Not alc.AlertSent(dtnow, ans) Then
                        If ans.AcknowledgedState <> Sensors.AcknowlegedState.Acknowledged Then
                            ai = New OBJ.AnaSensor.AlertInfo(ans)
                            ai.IsReset = False
                        End If
                        'generate alert
                    End If
                Else
                    If ans.SensorState = Sensors.SensorState.SensorGood Then
                        If alc.AlarmSent Then
                            alc.ClearAlertSent()
                            'generate reset
                            ai = New OBJ.AnaSensor.AlertInfo(ans)
                            ai.IsReset = True
                        End If
                    End If
                End If
                Return ai
            End Function



        End Class

        ''' <summary>
        ''' Rule for low batteries.
        ''' </summary>
        Public Class BatteryAlertBuilder
            Inherits SensorAlertBuilderBase
            Sub New(ByVal pk As Integer)
                MyBase.New(pk)
            End Sub

            Friend Overrides ReadOnly Property Atype As AlertTypes
                Get
                    Return AlertTypes.BatteryLowAlert
                End Get
            End Property

            ''' <summary>
            ''' A level equal to the threshold counts as low: with BatteryLowAlarm 20, a level of 20
            ''' alarms and 21 does not. The alarm uses the re-alarm window and the battery
            ''' acknowledgement. Any level above the threshold after a recorded send yields one
            ''' reset, whatever the sensor state.
            ''' </summary>
            Public Overrides Function ShouldsendAlert(ans As OBJ.AnaSensor, ByVal dtnow As DateTime) As OBJ.AnaSensor.AlertInfo
                Dim ai As OBJ.AnaSensor.AlertInfo = Nothing
                If ans.BatteryLevel <= ans.BatteryLowAlarm Then
                    If Not alc.AlertSent(dtnow, ans) Then
                        If ans.BatteryAckState <> Sensors.AcknowlegedState.Acknowledged Then
                            ai = New OBJ.AnaSensor.AlertInfo(ans)
                            ai.IsReset = False
                        End If
                        'generate alert
                    End If
                Else
                    If alc.AlarmSent Then
                        alc.ClearAlertSent()
                        'generate reset
                        ai = New OBJ.AnaSensor.AlertInfo(ans)
                        ai.IsReset = True
                    End If
                End If
                Return ai
            End Function

        End Class

    End Class
End Class
