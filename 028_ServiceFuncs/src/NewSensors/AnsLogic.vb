' Turns analog sensor readings into alarm-state changes and alarm notifications.
' CheckAlarmStateChanged compares a new reading's level with the band the current object is in,
' keeps a pending Duetime when the band changes, and returns True once that due time has passed.
' OnAlarmStateChanged must follow a True result: it applies the pending band to the new object,
' saves its state, clears the pending change and passes any AlertInfo to AlarmHandler, with
' repeats limited by ReAlarmMinutes. The bands come from HighAlarm, LowAlarm and DeadZone, and the
' dead bands give hysteresis. HighAlertAns and LowAlertAns build instances by copying an
' AnaSensor's stored values.
Imports GPI.Dates
Imports DAL.OBJ
Imports SQLLib
Imports NMApp.Sensors
Imports CodeEx
Namespace NewSensors

    Public Class AnsLogic
        Inherits AnsNewLogicBase
        ''' <summary>
        ''' Time the last alarm or reset went to AlarmHandler. It is set even when no handler is
        ''' attached, and it drives the ReAlarmMinutes limit.
        ''' </summary>
        Private _lastalarmTime As Date = EMPTYDATE
        ''' <summary>
        ''' Pending area change. CheckAlarmStateChanged sets it and OnAlarmStateChanged reads and
        ''' clears it.
        ''' </summary>
        Private _StateChangeDuetime As Duetime

        ''' <summary>
        ''' Receiver of alerts. When it is Nothing, alerts are dropped but _lastalarmTime still
        ''' advances.
        ''' </summary>
        Public AlarmHandler As IAlarmHandler

        Public Overrides ReadOnly Property GetTypeLookup As System.Type
            Get
                Return GetType(DAL.OBJ.AnaSensor)
            End Get
        End Property

        Protected Overrides Sub OnAlarmStateChanged(newans As DAL.OBJ.AnsNewLogicBase, dtnow As Date)
            ' Preconditions: newans must be an AnsLogic, and CheckAlarmStateChanged must have just
            ' returned True, which is what guarantees _StateChangeDuetime is set. The pending area
            ' is applied to the new object, not to Me.
            Dim prev As AnsLogic = GetAns(newans)
            prev.SetAlarmstateFromarea(Me._StateChangeDuetime.statearea)
            ' Cleared so that a fresh band change must be detected before the next call.
            Me._StateChangeDuetime = Nothing
            ' GetAinfo runs on the new object with Me as prev, so a reset's level comes from Me's
            ' older band.
            Dim ainfo As DAL.OBJ.AnaSensor.AlertInfo = prev.GetAinfo(dtnow, Me)
            If ainfo IsNot Nothing Then
                If ainfo.IsReset Then
                    ' A reset is passed on only while no alarm time has been recorded.
                    ' _lastalarmTime is never cleared in this class, so once any alarm is
                    ' recorded, later resets are not forwarded.
                    If _lastalarmTime = EMPTYDATE Then
                        _lastalarmTime = dtnow
                        If AlarmHandler IsNot Nothing Then

                            AlarmHandler.HandleAlarm(ainfo, dtnow)
                        End If
                    End If
                Else
                    ' Limits repeat alarms. With ReAlarmMinutes = 15 and the last alarm at 10:00,
                    ' a call at 10:14 is skipped, while one at 10:16 fires and moves the mark to
                    ' 10:16.
                    If _lastalarmTime.AddMinutes(ReAlarmMinutes) < dtnow Then
                        _lastalarmTime = dtnow
                        If AlarmHandler IsNot Nothing Then
                            AlarmHandler.HandleAlarm(ainfo, dtnow)
                        End If
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Builds a SensorAlert CurrentMessage for this sensor and alert al. It has no member; the
        ''' machine is named by SensorName with numeric ID 0. The event and escalation group come
        ''' from al and the zone from this sensor. aninfo is attached and al.AlertType goes into
        ''' CustomMapping_ID3.
        ''' </summary>
        Friend Function CreateAlert(aninfo As DAL.OBJ.AnaSensor.AlertInfo, al As DAL.OBJ.Alert, dtnow As Date) As DAL.OBJ.CurrentMessage

            Dim ssms As NMApp.OutMessageType = NMApp.OutMessageType.SensorAlert

            Dim cmessage As New DAL.OBJ.CurrentMessage(ssms)
            DF.DebugWrite("creating alert for " & al.NotName)
            cmessage.Memberid = ""
            cmessage.MemberName = ""
            cmessage.Machine_IDString = Me.SensorName
            cmessage.Machine_ID = 0
            cmessage.NotifyEvent_Parent = al.NotifyEvent_Parent
            cmessage.Zone_Parent = Me.Zone_Parent
            cmessage.ZoneSequence_Parent = Me.ZoneSequence_Parent

            cmessage.EscalationGroup_Parent = al.EscalationGroup_Parent
            cmessage.MemberGroup_Parent = Nothing
            cmessage.Time_Received = dtnow
            cmessage.Alert_Parent = al
            cmessage.AlertAttachment = aninfo
            cmessage.CustomMapping_ID3 = al.AlertType
            Return cmessage
        End Function


        ''' <summary>
        ''' Builds the alert for Me's AlarmState. It returns Nothing when the state is acknowledged,
        ''' or when the state is not HighAlarm, LowAlarm or Normal (for example FailCunt or Notset).
        ''' Normal gives a reset whose level is high only if prev is in the HighAlarm band; prev in
        ''' HighDead, for example, gives low.
        ''' </summary>
        Private Function GetAinfo(dtnow As Date, prev As AnsLogic) As AnaSensor.AlertInfo
            Dim ainfo As AnaSensor.AlertInfo
            If Me.AlarmState = AlarmState.HighAlarm Then
                If Me.AcknowledgedState <> AcknowlegedState.Acknowledged Then
                    ainfo = New AnaSensor.AlertInfo(Me)
                    ainfo.IsReset = False
                    ainfo.Level = AnaSensor.AlertInfo.AlarmLevel.high
                End If
            ElseIf Me.AlarmState = AlarmState.LowAlarm Then
                If Me.AcknowledgedState <> AcknowlegedState.Acknowledged Then
                    ainfo = New AnaSensor.AlertInfo(Me)
                    ainfo.IsReset = False

                    ainfo.Level = AnaSensor.AlertInfo.AlarmLevel.low
                End If

            ElseIf Me.AlarmState = AlarmState.Normal Then
                If Me.AcknowledgedState <> AcknowlegedState.Acknowledged Then
                    ainfo = New AnaSensor.AlertInfo(Me)
                    ainfo.IsReset = True
                    If prev.GetArea = StateArea.HighAlarm Then
                        ainfo.Level = AnaSensor.AlertInfo.AlarmLevel.high
                    Else
                        ainfo.Level = AnaSensor.AlertInfo.AlarmLevel.low
                    End If
                End If
            End If
            Return ainfo
        End Function
        ''' <summary>
        ''' A level and battery level both at zero count as sensor failure and override the band.
        ''' Each dead band maps to the alarm state on its side, and any other area, such as error,
        ''' gives Notset.
        ''' </summary>
        Public Sub SetAlarmstateFromarea(area As StateArea)
            If _CurrentLevel = 0 And BatteryLevel = 0 Then
                SetStateSaveUnack(AlarmState.FailCunt)
                Return
            End If
            Select Case area
                Case StateArea.HighAlarm, StateArea.HighDead
                    SetStateSaveUnack(AlarmState.HighAlarm)
                Case StateArea.LowAlarm, StateArea.LowDead
                    SetStateSaveUnack(AlarmState.LowAlarm)
                Case StateArea.normal
                    SetStateSaveUnack(AlarmState.Normal)
                Case Else
                    SetStateSaveUnack(AlarmState.Notset)
            End Select


        End Sub
        ''' <summary>
        ''' Every state change also resets acknowledgement, so a new state must be acknowledged
        ''' again. Both properties are saved in one call.
        ''' </summary>
        Private Sub SetStateSaveUnack(state As AlarmState)
            Me.AlarmState = state
            Me.AcknowledgedState = AcknowlegedState.Notset
            AnaSensor.DB.SaveObjectTwoProperties(Me, AnaSensor.Prop.AlarmState, AnaSensor.Prop.AcknowledgedState)
        End Sub
        ''' <summary>
        ''' Me supplies the level and prev supplies the current band. Example with HighAlarm 80,
        ''' LowAlarm 20 and DeadZone 5: 80 or more is HighAlarm, above 75 is HighDead, above 25 is
        ''' normal, above 20 is LowDead, and anything else is LowAlarm. Returns Nothing when no move
        ''' is due.
        ''' </summary>
        Private Function GetDueTimes(prev As AnsLogic) As Duetime
            Dim duetime As Duetime = Nothing
            Dim prevarea As StateArea = prev.GetArea
            If _CurrentLevel >= Me.HighAlarm Then
                If prevarea <> StateArea.HighAlarm Then
                    duetime = New Duetime(StateArea.HighAlarm, Me)
                End If
            ElseIf _CurrentLevel > Me.HighAlarm - Me.DeadZone Then
                If prevarea = StateArea.normal Or prevarea = StateArea.LowDead Or prevarea = StateArea.LowAlarm Or prevarea = StateArea.[error] Then
                    duetime = New Duetime(StateArea.HighDead, Me)
                End If
            ElseIf _CurrentLevel > Me.LowAlarm + Me.DeadZone Then
                If prevarea <> StateArea.normal Then
                    duetime = New Duetime(StateArea.normal, Me)
                End If
            ElseIf _CurrentLevel > Me.LowAlarm Then
                ' Likewise, rising out of LowAlarm into LowDead (to 22, for example) is ignored.
                If prevarea <> StateArea.LowDead And prevarea <> StateArea.LowAlarm Then
                    duetime = New Duetime(StateArea.LowDead, Me)
                End If
            Else
                If prevarea <> StateArea.LowAlarm Then
                    duetime = New Duetime(StateArea.LowAlarm, Me)
                End If
            End If
            Return duetime
        End Function
        ''' <summary>
        ''' Uses the same thresholds as GetDueTimes. The Case order matters, because each test
        ''' assumes the ones above it failed.
        ''' </summary>
        Public Function GetArea() As StateArea
            Select Case Me.CurrentLevel
                Case Is >= Me.HighAlarm
                    Return StateArea.HighAlarm
                Case Is > Me.HighAlarm - Me.DeadZone
                    Return StateArea.HighDead
                Case Is > Me.LowAlarm + Me.DeadZone
                    Return StateArea.normal
                Case Is > Me.LowAlarm
                    Return StateArea.LowDead
                Case Else
                    Return StateArea.LowAlarm
            End Select

        End Function
        Private Function GetAns(ans As DAL.OBJ.AnsNewLogicBase) As AnsLogic
            Return TryCast(ans, AnsLogic)
        End Function
        ''' <summary>
        ''' Calls GetDueTimes on the passed-in object with Me as prev, so the new level is judged
        ''' against Me's band. A non-Nothing result replaces any pending change and its due time;
        ''' Nothing leaves an earlier pending change in place. Returns True only after the pending
        ''' due time has passed.
        ''' </summary>
        Public Overrides Function CheckAlarmStateChanged(ansnew As AnsNewLogicBase, dtnow As Date) As Boolean
            Dim prev As AnsLogic = GetAns(ansnew)
            If prev IsNot Nothing Then
                Dim lstduetimes As Duetime = prev.GetDueTimes(Me)
                If lstduetimes IsNot Nothing Then
                    _StateChangeDuetime = lstduetimes
                End If
                If _StateChangeDuetime IsNot Nothing Then
                    If _StateChangeDuetime.IsTime(dtnow) Then
                        Return True
                    End If
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' A pending band change: the target area plus the due time taken from the sensor's
        ''' GetAlarmdueTime when the change was created.
        ''' </summary>
        Public Class Duetime
            Private _alarmdueTime As Date = EMPTYDATE
            Private _statearea As StateArea
            Private _ans As AnsLogic

            Public Sub New(statearea As StateArea, ans As AnsLogic)
                _statearea = statearea
                _alarmdueTime = ans.GetAlarmdueTime
            End Sub

            Public ReadOnly Property statearea As StateArea
                Get
                    Return _statearea
                End Get

            End Property
            ''' <summary>
            ''' The test is strictly after, so a call exactly at the due time returns False.
            ''' </summary>
            Public Function IsTime(dtnow As Date) As Boolean
                Return dtnow > _alarmdueTime

            End Function

        End Class
        Public Interface IAlarmHandler
            Sub HandleAlarm(ainfo As AnaSensor.AlertInfo, dtnow As Date)
        End Interface
    End Class
    Public Class HighAlertAns
        Inherits AnsLogic
        Public Sub New(ans As AnaSensor)
            MyBase.New()

            ' Copies the sensor's stored values into this instance so it can be evaluated as an
            ' AnsLogic.
            ans.DBCopymeToTarget(Me)
        End Sub

    End Class
    Public Class LowAlertAns
        Inherits AnsLogic
        Public Sub New(ans As AnaSensor)
            MyBase.New()

            ans.DBCopymeToTarget(Me)
        End Sub

    End Class
End Namespace
