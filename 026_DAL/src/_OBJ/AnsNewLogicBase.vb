Namespace OBJ
Public Class AnsNewLogicBase
    Inherits DAL.OBJ.AnaSensor

    Public Sub New()

    End Sub
    Protected Overridable Sub OnAlarmStateChanged(prev As AnsNewLogicBase, dtnow As Date)

    End Sub

    ''' <summary>
    ''' Only AlarmState is compared, so a change in level, battery or acknowledgement alone returns
    ''' False. Overridable so a subclass can widen what counts as a change.
    ''' </summary>
    Public Overridable Function CheckAlarmStateChanged(newans As AnsNewLogicBase, dtnow As Date) As Boolean
        ' these checks are to check the physical state - that is alarm state, whereby the actual state may be acknowledged, and in a delay -- which both are considered
        If newans.AlarmState = Me.AlarmState Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The change check must run before the copy: the copy makes AlarmState equal, so checking
    ''' afterwards would never fire. OnAlarmStateChanged receives Me while it still holds the
    ''' previous values.
    ''' </summary>
    Public Sub UpdateCurrentValues(newans As AnsNewLogicBase, dtnow As Date)
        If CheckAlarmStateChanged(newans, dtnow) Then
            Call OnAlarmStateChanged(Me, dtnow)
        End If
        Call newans.CopySimpleProperties(Me)
    End Sub

    ''' <summary>
    ''' Copies from this instance onto ans. UpdateCurrentValues calls it on the new reading, so the
    ''' current object takes the new values.
    ''' </summary>
    Protected Sub CopySimpleProperties(ans As DAL.OBJ.AnaSensor)
        ' here, the logic states must be copied, for the AckyEnd routine, where testing is done for low Level, yet yes alarm when ack end.
        ans.LowAlarm = _LowAlarm
        ans.HighAlarm = _HighAlarm
        ans.CurrentLevel = Me.CurrentLevel
        ans.SensorState = Me.SensorState
        ans.MaxValue = _MaxValue
        ans.MinValue = _MinValue
        ans.DeadZone = _DeadZone
        ans.BatteryLevel = Me.BatteryLevel
        ans.BatteryLowAlarm = Me.BatteryLowAlarm
        ans.ReAlarmMinutes = ReAlarmMinutes
        ans.AcknowledgedState = Me.AcknowledgedState
        ans.BatteryAckState = Me.BatteryAckState
        ans.ReAlarmMinutes = Me.ReAlarmMinutes
        ans.AlarmState = AlarmState
        ans.AlertDelaySecs = AlertDelaySecs
    End Sub
End Class
End Namespace
