' Turns analogue sensor readings, average call times and counting-zone flow into alert messages
' for the service's message handler. AckHandler stops analogue-value and battery acknowledgements
' from lasting forever. It returns them to NOT_ACK after a timeout, or once the alarm condition
' has cleared. ValueAlarmBuilder checks the low threshold before the high one, each with a dead
' zone, and keeps one AlarmsentChecker per side so a reset is only considered for a side whose
' alarm was sent. AverageCallTimeBuilder and CountMeFlowAlertHandler load their alert definitions
' in Init or Refresh. RunOnMainThread then polls them, builds CurrentMessage objects and hands
' them to AddMessageSpawn.
Imports CR.Xterface
Imports DAL.OBJ
Imports DAL.Interfaces
Imports DORMERIX.Dicts
Imports MsgDecoding
Partial Class ServiceBase
    Inherits CR.ThreadClasses.SafeNewThread

    Partial Class MessageHandler
        Inherits ADebug.FileWriterObject
        Implements DAL.Interfaces.IMessageHandler

        ''' <summary>
        ''' Runs two independent checkers over the same sensor: one for the value acknowledgement
        ''' and one for the battery acknowledgement.
        ''' </summary>
        Class AckHandler
            Private ascinackalert As AlarmsentChecker
            Private _ackchk As New AckTimeChecker
            Private _bactackchecker As New BatteryAckTimeChecker

            ''' <summary>
            ''' Call on each cycle. Each checker may reset its own acknowledgement once the sensor
            ''' category's re-alarm period has run out.
            ''' </summary>
            Friend Sub SetAcknowledgeTimeout(ans As AnaSensor)
                _ackchk.SetAcknowledgeTimeout(ans)
                _bactackchecker.SetAcknowledgeTimeout(ans)
            End Sub

            ''' <summary>
            ''' The battery checker runs first, so the value checker sees any battery save that has
            ''' already happened in this call.
            ''' </summary>
            Friend Sub SetAckState(ans As AnaSensor)
                _bactackchecker.SetSimpleackState(ans)
                _ackchk.SetSimpleackState(ans)
            End Sub
            ''' <summary>
            ''' Tracks one acknowledgement field of a sensor. Subclasses choose which field it reads
            ''' and writes, and which condition counts as an alarm.
            ''' </summary>
            Private Class AckTimeChecker
                Private _parent As AckHandler
                ''' <summary>
                ''' Set while the alarm condition holds and the sensor is acknowledged. It lets
                ''' SetSimpleackState clear that acknowledgement once the condition ends.
                ''' </summary>
                Friend sswasFailandAck As Boolean
                ''' <summary>
                ''' EMPTYDATE means no acknowledged period is being timed.
                ''' </summary>
                Private _acknowledgedStartTime As Date = GPI.Dates.Standard.EMPTYDATE
                ''' <summary>
                ''' The first acknowledged call only starts the clock; later calls compare against
                ''' it. For example, with ReAlarmOnAckMinutes = 30 and the acknowledgement first
                ''' seen at 10:00, a call at 10:31 finds 10:30 &lt; 10:31 and resets the state to
                ''' NOT_ACK.
                ''' </summary>
                Friend Sub SetAcknowledgeTimeout(ans As AnaSensor)
                    If isacknowledged(ans) Then
                        If _acknowledgedStartTime = GPI.Dates.Standard.EMPTYDATE Then
                            _acknowledgedStartTime = Now
                        Else
                            ' Clearing the start time before saving NOT_ACK lets a new
                            ' acknowledgement start a fresh period.
                            If DateAdd(DateInterval.Minute, ans.SensorCategory_Parent.ReAlarmOnAckMinutes, _acknowledgedStartTime) < Now Then
                                _acknowledgedStartTime = GPI.Dates.Standard.EMPTYDATE
                                SetNotAcknowledged(ans)
                            End If
                        End If
                    End If
                End Sub

                ''' <summary>
                ''' Only the Acknowledged state counts here; other states such as ACK_RECEIVED do
                ''' not start the timer.
                ''' </summary>
                Protected Overridable Function isacknowledged(ans As AnaSensor) As Boolean
                    Return ans.AcknowledgedState = NMApp.Sensors.AcknowlegedState.Acknowledged
                End Function

                ''' <summary>
                ''' Clears the timer and the fail flag only when the sensor is not acknowledged, so
                ''' an acknowledgement that is still active keeps its running period.
                ''' </summary>
                Friend Overridable Sub ResetIfnotack(ans As AnaSensor)
                    If Not isacknowledged(ans) Then
                        _acknowledgedStartTime = GPI.Dates.Standard.EMPTYDATE
                        sswasFailandAck = False
                    End If
                End Sub


                ''' <summary>
                ''' An acknowledgement given during an alarm is remembered. When the alarm condition
                ''' is gone, that acknowledgement is withdrawn and saved, so the next alarm starts
                ''' unacknowledged.
                ''' </summary>
                Friend Sub SetSimpleackState(ans As AnaSensor)
                    Dim bWasAlarm As Boolean = WasAlarm(ans)
                    If bWasAlarm Then
                        If isacknowledged(ans) Then
                            sswasFailandAck = True
                        End If
                    Else
                        ' Only an acknowledgement seen during an alarm is withdrawn; one set while
                        ' no alarm holds is left alone.
                        If sswasFailandAck Then
                            sswasFailandAck = False
                            SetNotAcknowledged(ans)
                        End If
                    End If
                End Sub

                ''' <summary>
                ''' Saves only the AcknowledgedState property, so other unsaved changes on the
                ''' sensor are not written here.
                ''' </summary>
                Public Overridable Sub SetNotAcknowledged(ans As AnaSensor)
                    ans.AcknowledgedState = NMApp.Sensors.AcknowlegedState.NOT_ACK
                    AnaSensor.DB.SaveObjectOneProperty(ans, AnaSensor.Prop.AcknowledgedState)
                End Sub

                ''' <summary>
                ''' No return type is declared, so the result comes back as Object and is converted
                ''' where it is tested as a Boolean.
                ''' </summary>
                Protected Overridable Function WasAlarm(ans As AnaSensor)
                    Return ans.IsAlarm
                End Function
            End Class

            ''' <summary>
            ''' Same timing and withdrawal rules, applied to the battery: alarm means BatteryLevel
            ''' at or below BatteryLowAlarm, and the state lives in BatteryAckState.
            ''' </summary>
            Private Class BatteryAckTimeChecker
                Inherits AckTimeChecker

                Protected Overrides Function WasAlarm(ans As AnaSensor)
                    Return ans.BatteryLevel <= ans.BatteryLowAlarm
                End Function

                Protected Overrides Function isacknowledged(ans As AnaSensor) As Boolean
                    Return ans.BatteryAckState = NMApp.Sensors.AcknowlegedState.Acknowledged
                End Function

                Public Overrides Sub SetNotAcknowledged(ans As AnaSensor)
                    ans.BatteryAckState = NMApp.Sensors.AcknowlegedState.NOT_ACK
                    AnaSensor.DB.SaveObjectOneProperty(ans, AnaSensor.Prop.BatteryAckState)
                End Sub
            End Class
        End Class

        ''' <summary>
        ''' Builds analogue-value alerts from two threshold getters. The base checker alc serves the
        ''' low side and alcHigh the high side.
        ''' </summary>
        Public Class ValueAlarmBuilder
            Inherits SensorAlertBuilderBase


            ''' <summary>
            ''' Declared before _LowAig and _highAig, so it already exists when their constructors
            ''' read it. Moving it below them would hand Nothing to the getters.
            ''' </summary>
            Private alcHigh As New AlarmsentChecker(True)

#Region "assembly"

            Public Sub New(pk As Integer)
                MyBase.New(pk)
            End Sub

            Friend Overrides ReadOnly Property Atype As NMApp.AlertTypes
                Get
                    Return NMApp.AlertTypes.ANALOGUE_VALUES
                End Get
            End Property

            ''' <summary>
            ''' The low side is checked first. The high getter runs only when the low one returns
            ''' Nothing, so in that cycle the high side's checker state is not updated by its own
            ''' getter.
            ''' </summary>
            Public Overrides Function ShouldsendAlert(ans As AnaSensor, dtnow As Date) As AnaSensor.AlertInfo
                Dim ainfo As AnaSensor.AlertInfo = _LowAig.GetAlertInfo(ans, dtnow)
                If ainfo Is Nothing Then
                    ainfo = _highAig.GetAlertInfo(ans, dtnow)
                End If
                Return ainfo
            End Function

            ''' <summary>
            ''' Decides, for one threshold side, whether to raise an alarm, raise a reset, or do
            ''' nothing. It works from the sensor's area and the sent-state of this side's checker
            ''' (alcthis) and the opposite side's checker (alcOther).
            ''' </summary>
            Friend MustInherit Class AinfoGetter
                Private alcthis As AlarmsentChecker
                Private alcOther As AlarmsentChecker

                ''' <summary>
                ''' ZeroValues marks a reading where both the value and the battery level are 0; all
                ''' checker state is then left untouched.
                ''' </summary>
                Public Enum AlarmArea
                    InAlarm = 1
                    InResetArea
                    OutsideAll
                    ZeroValues
                End Enum

                Friend Sub New(alcthis As AlarmsentChecker, alcOther As AlarmsentChecker)
                    Me.alcthis = alcthis
                    Me.alcOther = alcOther
                End Sub

                ''' <summary>
                ''' Returns Nothing when no message is due. Otherwise it returns an AlertInfo with
                ''' this side's Level, where IsReset tells an alarm from its reset.
                ''' </summary>
                Public Function GetAlertInfo(ans As AnaSensor, dtnow As Date) As AnaSensor.AlertInfo
                    Dim ainfo As AnaSensor.AlertInfo = Nothing
                    Select Case IsinAlarm(ans)
                        Case AlarmArea.InAlarm
                            ' No alarm is built while the sensor is in ACK_RECEIVED, even if this
                            ' side's checker would allow one.
                            If Not alcthis.AlertSent(dtnow, ans) AndAlso Not ans.AcknowledgedState = NMApp.Sensors.AcknowlegedState.ACK_RECEIVED Then
                                ainfo = New AnaSensor.AlertInfo(ans)
                                ainfo.Level = Level
                                ainfo.IsReset = False
                            End If
                            ' Entering this side's alarm clears the other side's alarm-sent mark.
                            ' A jump straight from low to high therefore produces no low reset
                            ' later.
                            alcthis.ClearResetSent()
                            If alcOther.AlarmSent Then
                                alcOther.ClearAlertSent()
                            End If
                            alcOther.ClearResetSent()
                        ' A reset is only considered when this side's alarm was sent. Clearing the
                        ' alarm-sent mark afterwards means the next reset-area reading does not
                        ' repeat it.
                        Case AlarmArea.InResetArea
                            If alcthis.AlarmSent Then
                                If alcthis.ShouldSendReset Then
                                    ainfo = New AnaSensor.AlertInfo(ans)
                                    ainfo.Level = Level
                                    ainfo.IsReset = True
                                End If
                                alcthis.ClearAlertSent()
                            End If
                        ' Both-zero readings are skipped without touching either checker.
                        Case AlarmArea.ZeroValues
                            'do nothing
                        Case Else
                            ' Inside the dead zone between alarm and reset: only this side's
                            ' reset-sent mark is cleared.
                            alcthis.ClearResetSent()
                    End Select
                    Return ainfo
                End Function

                Protected MustOverride ReadOnly Property Level As AnaSensor.AlertInfo.AlarmLevel
                Protected MustOverride Function IsinAlarm(ans As AnaSensor) As AlarmArea
            End Class

            ''' <summary>
            ''' These initializers run after the base constructor and use Me, so they depend on alc
            ''' and alcHigh being set by then.
            ''' </summary>
            Private _LowAig As New LowAInfoGetter(Me)
            Private _highAig As New HighAInfoGetter(Me)

            ''' <summary>
            ''' Low side. alc is its own checker and alcHigh the opposite one.
            ''' </summary>
            Friend Class LowAInfoGetter
                Inherits AinfoGetter

                Public Sub New(builder As ValueAlarmBuilder)
                    MyBase.New(builder.alc, builder.alcHigh)
                End Sub

                Protected Overrides ReadOnly Property Level As AnaSensor.AlertInfo.AlarmLevel
                    Get
                        Return AnaSensor.AlertInfo.AlarmLevel.Low
                    End Get
                End Property

                ''' <summary>
                ''' Example with LowAlarm 10 and DeadZone 2: a reading of 9 or 10 is InAlarm, 11 or
                ''' exactly 12 is OutsideAll, and 12.5 is InResetArea because it is greater than 12.
                ''' </summary>
                Protected Overrides Function IsinAlarm(ans As AnaSensor) As AlarmArea
                    ' And evaluates both comparisons. Only a reading where both values are zero is
                    ' treated as ZeroValues.
                    If ans.CurrentLevel = 0 And ans.BatteryLevel = 0 Then
                        Return AlarmArea.ZeroValues
                    ElseIf ans.CurrentLevel <= ans.LowAlarm Then
                        Return AlarmArea.InAlarm
                    ElseIf ans.CurrentLevel > ans.LowAlarm + ans.DeadZone Then
                        Return AlarmArea.InResetArea
                    Else
                        Return AlarmArea.OutsideAll
                    End If
                End Function
            End Class

            ''' <summary>
            ''' High side. The checker roles are swapped: alcHigh is its own and alc the opposite
            ''' one.
            ''' </summary>
            Friend Class HighAInfoGetter
                Inherits AinfoGetter

                Public Sub New(builder As ValueAlarmBuilder)
                    MyBase.New(builder.alcHigh, builder.alc)
                End Sub

                Protected Overrides ReadOnly Property Level As AnaSensor.AlertInfo.AlarmLevel
                    Get
                        Return AnaSensor.AlertInfo.AlarmLevel.High
                    End Get
                End Property

                ''' <summary>
                ''' Example with HighAlarm 50 and DeadZone 5: 50 or more is InAlarm, 45 to just
                ''' under 50 is OutsideAll, and below 45 is InResetArea.
                ''' </summary>
                Protected Overrides Function IsinAlarm(ans As AnaSensor) As AlarmArea
                    If ans.CurrentLevel = 0 And ans.BatteryLevel = 0 Then
                        Return AlarmArea.ZeroValues
                    ElseIf ans.CurrentLevel >= ans.HighAlarm Then
                        Return AlarmArea.InAlarm
                    ElseIf ans.CurrentLevel < ans.HighAlarm - ans.DeadZone Then
                        Return AlarmArea.InResetArea
                    Else
                        Return AlarmArea.OutsideAll
                    End If
                End Function
            End Class
#End Region


        End Class 'ValueAlarmbuilder

        ''' <summary>
        ''' Keeps one AlertHandler per AVERAGE_CALL_TIMES alert, plus caches of zones and other
        ''' alert keys. Each main-thread cycle it asks every handler for a message.
        ''' </summary>
        Public Class AverageCallTimeBuilder
            Inherits CurrentMessageHolderBase


            ''' <summary>
            ''' Primary keys of every alert not of type AVERAGE_CALL_TIMES, rebuilt on each refresh
            ''' and passed to GetAverageTimes.
            ''' </summary>
            Private _lstNotMePk As New List(Of Integer)

            Protected ReadOnly Property GetalertType As NMApp.AlertTypes
                Get
                    Return NMApp.AlertTypes.AVERAGE_CALL_TIMES
                End Get
            End Property

            Friend Sub New(parent As MessageHandler)
                MyBase.New(parent)
            End Sub

            ''' <summary>
            ''' Maps alert primary key to its handler. Handlers survive refreshes so their last-sent
            ''' time is kept.
            ''' </summary>
            Private _dict As New Dictionary(Of Integer, AlertHandler)
            Private _dictZone As New Dictionary(Of Integer, Zone)

            Public Overrides Sub RunOnMainThread(dtnow As Date)
                For Each ah As AlertHandler In _dict.Values
                    Dim cm As CurrentMessage = ah.GetAlertOnMainThread(dtnow)
                    If Not cm Is Nothing Then
                        AddMessageSpawn(cm)
                    End If
                Next
            End Sub

            Public Overrides Sub Init()
                lrefresh()
            End Sub

            Friend Overrides Sub Refresh()
                lrefresh()
            End Sub

            ''' <summary>
            ''' Existing handlers get the reloaded Alert instead of being recreated, so their timing
            ''' state carries over. Handlers whose alert no longer exists are dropped.
            ''' </summary>
            Private Sub lrefresh()
                Dim lst As List(Of Alert) = Alert.DB.GetAllFromType(GetalertType)
                Dim lstKeep As New List(Of Integer)
                For Each al As Alert In lst
                    lstKeep.Add(al.PrimaryKey)
                    If Not _dict.ContainsKey(al.PrimaryKey) Then
                        Dim ah As New AlertHandler(al, Me)
                        _dict.Add(al.PrimaryKey, ah)
                    Else
                        _dict(al.PrimaryKey).UpdateAlert(al)
                    End If
                Next
                ' Iterates a copy of the keys, because removing from a Dictionary while
                ' enumerating its Keys would throw.
                For Each pk As Integer In New List(Of Integer)(_dict.Keys)
                    If Not lstKeep.Contains(pk) Then
                        _dict.Remove(pk)
                    End If
                Next
                _lstNotMePk.Clear()
                For Each al As Alert In Alert.DB.GetAlertsExceptFor(NMApp.AlertTypes.AVERAGE_CALL_TIMES)
                    _lstNotMePk.Add(al.PrimaryKey)
                Next
                ' The zone cache is rebuilt from scratch and read by GetFirstZone.
                _dictZone.Clear()
                For Each zn As Zone In Zone.DB.Getall
                    _dictZone.Add(zn.PrimaryKey, zn)
                Next
            End Sub

            ''' <summary>
            ''' Holds the alert definition and the time its last over-limit message was sent. From
            ''' these it decides whether the current average calls for a message.
            ''' </summary>
            Private Class AlertHandler

                Private _al As Alert
                Private Enum AverageAlertType
                    Over_Limit = 1
                    Under_Limit
                    NoAlert
                End Enum
                ''' <summary>
                ''' EMPTYDATE means no over-limit message is outstanding; any other value is when
                ''' the last one was sent.
                ''' </summary>
                Private _DateAlertSent As Date = GPI.Dates.Standard.EMPTYDATE
                Private _parent As AverageCallTimeBuilder


                Public Sub New(al As Alert, parent As AverageCallTimeBuilder)
                    Me._al = al
                    Me._parent = parent
                End Sub

                Friend Sub UpdateAlert(al As Alert)
                    Me._al = al
                End Sub

                Friend Function GetAlertOnMainThread(dtnow As Date) As CurrentMessage
                    Dim lstPks As List(Of Integer) = _al.getZonePkList
                    Dim lastmd As MessageData = Nothing
                    ' Averages over the alert's zones for the last AverCallTimePeriodMinutes,
                    ' ending at Now. lastmd is filled by reference and stays Nothing when no data
                    ' was found.
                    Dim avgTs As TimeSpan = MessageData.DB.GetAverageTimes(lstPks, CInt(_al.AverCallTimePeriodMinutes), Now, _parent._lstNotMePk, lastmd)
                    Dim atype As AverageAlertType = GetAlertStatus(lastmd, avgTs, dtnow)
                    Select Case atype
                        Case AverageAlertType.Over_Limit, AverageAlertType.Under_Limit
                            Return BuildAlert(dtnow, lastmd, avgTs, atype)
                        Case Else
                            Return Nothing
                    End Select
                End Function

                ''' <summary>
                ''' Both conditions are needed: with no data, even a large average is not treated as
                ''' over the limit. For example, with a limit of 120 s, an average of 125 s is over.
                ''' </summary>
                Private Function HasAlertsOverLimit(lastmd As MessageData, averageTimespan As TimeSpan)
                    If Not lastmd Is Nothing AndAlso averageTimespan.TotalSeconds > _al.AlertLimitSeconds Then
                        Return True
                    End If
                    Return False
                End Function

                ''' <summary>
                ''' Over the limit, the first cycle sends at once and later ones repeat only after
                ''' PromptDelaySeconds. Going back under the limit sends a single Under_Limit only
                ''' if an over-limit message was outstanding.
                ''' </summary>
                Private Function GetAlertStatus(lastmd As MessageData, averageTimespan As TimeSpan, dtnow As Date) As AverageAlertType
                    If HasAlertsOverLimit(lastmd, averageTimespan) Then
                        If _DateAlertSent = GPI.Dates.Standard.EMPTYDATE Then
                            _DateAlertSent = Now
                            Return AverageAlertType.Over_Limit
                        Else
                            ' With PromptDelaySeconds 300 and the last send at 10:00:00, a dtnow
                            ' of 10:05:00 still returns NoAlert because of the <= test, while
                            ' 10:05:01 sends again.
                            If dtnow <= DateAdd(DateInterval.Second, _al.PromptDelaySeconds, _DateAlertSent) Then
                                Return AverageAlertType.NoAlert
                            Else
                                _DateAlertSent = Now
                                Return AverageAlertType.Over_Limit
                            End If
                        End If
                    Else
                        ' Clearing the sent time here makes the Under_Limit message fire once;
                        ' later cycles under the limit return NoAlert.
                        If _DateAlertSent <> GPI.Dates.Standard.EMPTYDATE Then
                            _DateAlertSent = GPI.Dates.Standard.EMPTYDATE
                            Return AverageAlertType.Under_Limit
                        End If
                    End If
                    Return AverageAlertType.NoAlert
                End Function

                ''' <summary>
                ''' Returns Nothing when the alert has no zones or its first zone is not in the
                ''' cache.
                ''' </summary>
                Private Function GetFirstZone() As Zone
                    Dim zonepklist As List(Of Integer) = Me._al.getZonePkList
                    If zonepklist.Count > 0 AndAlso _parent._dictZone.ContainsKey(zonepklist(0)) Then
                        Return _parent._dictZone(zonepklist(0))
                    End If
                    Return Nothing
                End Function

                ''' <summary>
                ''' Uses the zone object behind the latest message when one can be found, and
                ''' otherwise the alert's first zone. Under_Limit messages get " NOW OK" added to
                ''' the time text.
                ''' </summary>
                Private Function BuildAlert(dtnow As Date, lastmd As MessageData, avgTs As TimeSpan, atype As AverageAlertType) As CurrentMessage
                    Dim al As New CurrentMessage(NMApp.OutMessageType.AVERAGE_CALL_TIMES)
                    DF.DebugWrite("Creating Average Call times Alert for " & _al.NotName)
                    Dim zpo As DAL.Interfaces.IZoneParentOBJ = Nothing
                    If Not lastmd Is Nothing Then
                        ' Resolves the zone-parent object for the last message through the
                        ' service's message decoder.
                        zpo = _parent._MessageHandler._parent._MessageDecoder.ZpObjectGetter.GetZPObject(lastmd)
                    End If
                    Dim sTimespan As String = GetTimespanMinutesSecs(avgTs)
                    If zpo Is Nothing Then
                        al.Zone_Parent = GetFirstZone()
                    Else
                        al.Zone_Parent = zpo.Zone_Parent
                        al.ZPObject = zpo
                    End If

                    ' When the alert cannot supply a machine id, its NotName is used as the
                    ' machine string with Machine_ID 0.
                    If Not _al.SetMsgmachineId(al) Then
                        al.Machine_IDString = _al.NotName
                        al.Machine_ID = 0
                    End If
                    al.NotifyEvent_Parent = _al.NotifyEvent_Parent
                    al.Time_Received = dtnow
                    If atype = AverageAlertType.Under_Limit Then
                        al.AlertAttachment = sTimespan & " NOW OK"
                    Else
                        al.AlertAttachment = sTimespan
                    End If
                    al.Alert_Parent = _al
                    Return al
                End Function

                ''' <summary>
                ''' Whole minutes come from the total, and seconds from the Seconds part. For
                ''' example, 3725 s gives TotalMinutes 62.08, so the result is "62 min 5 sec".
                ''' </summary>
                Private Function GetTimespanMinutesSecs(ts As TimeSpan) As String
                    Return Math.Truncate(ts.TotalMinutes) & " min " & ts.Seconds & " sec"
                End Function
            End Class
        End Class

        Partial Public Class CountMeFlowAlertHandler
            Inherits CurrentMessageHolderBase

            ''' <summary>
            ''' COUNTME_ZONE_FLOW alerts. Refresh reloads this list, but only Init rebuilds _dictLS.
            ''' </summary>
            Private _analst As List(Of Alert)
            ''' <summary>
            ''' Keyed by alert primary key and CMeZone primary key. Holds the send state for each
            ''' pair where the alert covers the counting zone's parent zone.
            ''' </summary>
            Private _dictLS As New TwokeyDictionary(Of Integer, Integer, LastSend)

            Friend Sub New(msgHandler As MessageHandler)
                MyBase.New(msgHandler)
            End Sub


            ''' <summary>
            ''' Marks for deletion, with the Ok cancel source, every held message whose reverse
            ''' identifier matches cm's notify identifier in the same zone. It returns those
            ''' messages.
            ''' </summary>
            Public Overrides Function FindMessagesTobeReversed(cm As CurrentMessage) As List(Of CurrentMessage)
                Dim lst As New List(Of CurrentMessage)
                For Each cm2check As CurrentMessage In _cmList
                    If Not cm2check Is Nothing Then
                        If cm.NotifyIdentifier = cm2check.NEReverseIdentifier AndAlso cm2check.ZoneId = cm.ZoneId Then
                            cm2check.SetToBedeleted(NMApp.Misc.CancelSources.Ok)
                            lst.Add(cm2check)
                        End If
                    End If
                Next
                Return lst
            End Function

            ''' <summary>
            ''' Builds one LastSend, with no previous send time, for each alert and counting-zone
            ''' pair that the alert covers. Pairs added after this only appear when Init runs again.
            ''' </summary>
            Public Overrides Sub Init()
                _analst = Alert.DB.GetAllFromType(NMApp.AlertTypes.COUNTME_ZONE_FLOW)
                _dictLS.Clear()
                Dim cmeZlst As List(Of CMeZone) = CMeZone.DB.Getall
                For Each Al As Alert In _analst
                    For Each cmez As CMeZone In cmeZlst
                        If Al.ContainsZonepk(cmez.Zone_Parent.PrimaryKey) Then
                            _dictLS.AddItem(Al.PrimaryKey, cmez.PrimaryKey, New LastSend(cmez, GPI.Dates.Standard.EMPTYDATE, Al, Me))
                        End If
                    Next
                Next

            End Sub

            ''' <summary>
            ''' The message is always initialised by the handler. It is only listed, saved and
            ''' escalated when it has an escalation group; otherwise it goes nowhere from here.
            ''' </summary>
            Public Overrides Sub AddMessageSpawn(cm As DAL.OBJ.CurrentMessage)
                If Not _MessageHandler Is Nothing Then
                    _MessageHandler.InitMessage(cm)
                    cm.IMH = _MessageHandler
                End If
                ' Without an escalation group the message is neither added to _cmList nor saved.
                If cm.EscalationGroup_Parent Is Nothing Then

                Else
                    _cmList.Add(cm)
                    cm.UpdateMessageData()
                    NMLogic.DataBaseSaver.ServiceSaver.Inst.SaveMessage(cm, New List(Of UserAvailCM))
                    If Not _MessageHandler Is Nothing Then
                        cm.SpawnEscalations()
                        _MessageHandler._parent.OnListChange()
                    End If
                End If
            End Sub


            ''' <summary>
            ''' Each counting zone is reloaded and its state change worked out. A zone that changed
            ''' state checks whether the alert applies; otherwise an initialised pair is checked for
            ''' a repeat prompt. A message is only created when every check leaves bsend True.
            ''' </summary>
            Public Overrides Sub RunOnMainThread(dtnow As Date)

                Dim lstCMEzones As List(Of CMeZone) = CMeZone.DB.Getall
                Dim ls As LastSend = Nothing
                For Each cmez As CMeZone In lstCMEzones
                    ' Runs before LastCount is overwritten with CurrentCount and saved, so the
                    ' count stored by the previous cycle is still on the zone when its state
                    ' change is determined.
                    NMApp.Sensors.CountMe.CheckStateChange.GetStateChange(cmez.aso, cmez)
                    cmez.LastCount = cmez.CurrentCount
                    CMeZone.DB.SaveObjectwithProps(cmez, CMeZone.SavingProps)
                    For Each Al As Alert In _analst
                        If Al.ContainsZonepk(cmez.Zone_Parent.PrimaryKey) Then
                            ls = Nothing
                            If _dictLS.TryGetValue(Al.PrimaryKey, cmez.PrimaryKey, ls) Then
                                Dim bPromptsRequired As Boolean = True
                                Dim bsend As Boolean = True
                                ' On a state change, the checks run in the order initialisation,
                                ' prompt count, acknowledgement. AlarmApplies also sets
                                ' bPromptsRequired, which is copied to the LastSend before the
                                ' alert is built.
                                If cmez.aso.StateChange <> NMApp.Sensors.CountMe.StateChanges.None Then
                                    ls.SetCMEClear(cmez)
                                    If cmez.AlarmApplies(Al.CMAlertType, bPromptsRequired) Then
                                        ' Each check can clear bsend, and later checks are skipped
                                        ' once it is False.
                                        ls.CheckSatechangeswereInitialisationOnly(bsend)
                                        If bsend Then
                                            ls.CheckpromptcountMax(bsend)
                                        End If
                                        If bsend Then
                                            ls.CheckacknowledgeState(bsend)
                                        End If
                                        If bsend Then
                                            ls.PromptsRequired = bPromptsRequired
                                            Dim cm As CurrentMessage = ls.CreateAlert(Al, dtnow)
                                            ls.UdateTime(dtnow)
                                            If Not cm Is Nothing Then
                                                AddMessageSpawn(cm)
                                            End If
                                        End If
                                    Else
                                        ' A state change to a condition this alert does not cover
                                        ' cancels the pair's pending alert.
                                        ls.Cancel()
                                    End If

                                ElseIf ls.WasInitialised Then
                                    ' With no state change, only an initialised pair is checked.
                                    ' The checks run in the order prompt time, acknowledgement,
                                    ' initialisation, prompt count, and PromptsRequired keeps its
                                    ' earlier value.
                                    ls.UpdateCmeCheckPromptTime(cmez, dtnow, bsend)
                                    If bsend Then
                                        ls.CheckacknowledgeState(bsend)
                                        If bsend Then
                                            ls.CheckSatechangeswereInitialisationOnly(bsend)
                                        End If
                                        If bsend Then
                                            ls.CheckpromptcountMax(bsend)
                                            If bsend Then
                                                Dim cm As CurrentMessage = ls.CreateAlert(Al, dtnow)
                                                ls.UdateTime(dtnow)
                                                If Not cm Is Nothing Then
                                                    AddMessageSpawn(cm)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        End If
                    Next

                Next
            End Sub

            ''' <summary>
            ''' Searches the held messages on the same machine. It returns the first one with a
            ''' different event and key that has a user-availability parent.
            ''' </summary>
            Public Overrides Function FindCMOtherType(cmcheck As CurrentMessage, ByRef bFirstatmachine As Boolean) As CurrentMessage
                For Each cm As CurrentMessage In _cmList
                    If cm.Machine_ID = cmcheck.Machine_ID Then
                        If cm.PrimaryKey = cmcheck.PrimaryKey Then
                            bFirstatmachine = True
                        End If
                        ' bFirstatmachine is only ever set True here, and only if cmcheck itself
                        ' is met before a match is returned. Otherwise the caller's value is left
                        ' as it was.
                        If cm.NotifyEventPK <> cmcheck.NotifyEventPK AndAlso cm.PrimaryKey <> cmcheck.PrimaryKey AndAlso cm.HasUaparent Then
                            Return cm
                        End If
                    End If
                Next
                Return Nothing
            End Function

            ''' <summary>
            ''' Reloads only the alert list. Alerts without a LastSend built by Init are skipped by
            ''' TryGetValue in RunOnMainThread.
            ''' </summary>
            Friend Overrides Sub Refresh()
                _analst = Alert.DB.GetAllFromType(NMApp.AlertTypes.COUNTME_ZONE_FLOW)
            End Sub

        End Class
    End Class

End Class
