' Tracks the alarm state of one count reading against an ICountAlarmObject's HighHigh, High and
' Low thresholds and its DeadBand. CheckStateChange.GetStateChange calls the Set methods from the
' highest band down, and each returns True when currentValue lies in its band. On a real change of
' state, ChecksetAlarmState records PreviousAlarmState and StateChange and clears the alarm
' object's acknowledgement. Inside a deadband the current state is kept, so a reading hovering
' just under a threshold does not flip back and forth. GetPlainState and GetAlertStateIncertain
' classify a reading without changing anything.
Imports NMApp.Sensors

Namespace Sensors.CountMe
Public Class AlarmStateObject


    Property currentValue As Integer
    Property PreviousValue As Integer

    Property LastDeadbandState As DeadBandState = DeadBandState.NoDeadband


    ''' <summary>
    ''' Starts as NoRead, which no Set method assigns, so the first GetStateChange always records a
    ''' change and clears acknowledgement.
    ''' </summary>
    Property AlarmState As AlarmState = AlarmState.NoRead
    Property StateChange As StateChanges = StateChanges.No_Change
    Property PreviousAlarmState As AlarmState = AlarmState.NoRead


    ''' <summary>
    ''' When the state is unchanged, StateChange is reset to No_Change, so a repeated reading
    ''' reports no new event.
    ''' </summary>
    Private Sub ChecksetAlarmState(state As AlarmState,
                                   schange As StateChanges, ao As ICountAlarmObject)
        If Not Me.AlarmState = state Then
            Me.PreviousAlarmState = Me.AlarmState
            Me.AlarmState = state
            Me.StateChange = schange
            ao.AcknowledgedState = AcknowlegedState.Not_Acknowledged
        Else
            StateChange = StateChanges.No_Change
        End If

    End Sub

    Public Function SetHighHighAlarm(ao As ICountAlarmObject) As Boolean

        If currentValue >= ao.HighHighAlarm Then
            LastDeadbandState = DeadBandState.NoDeadband
            ChecksetAlarmState(AlarmState.HighHigh,
                               StateChanges.HighHigh, ao)
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' With HighHigh 100 and DeadBand 5, a reading of 97 keeps HighHigh if the state is already
    ''' HighHigh, and otherwise counts as High.
    ''' </summary>
    Public Function SetHighHighDeadBand(ao As ICountAlarmObject) As Boolean
        If currentValue >= ao.HighHighAlarm - ao.DeadBand Then
            If Me.AlarmState = AlarmState.HighHigh Then
                LastDeadbandState = DeadBandState.HighHigh
                StateChange = StateChanges.No_Change
            Else
                LastDeadbandState = DeadBandState.NoDeadband

                ChecksetAlarmState(AlarmState.High,
                           StateChanges.High, ao)
            End If
            Return True

        Else
            Return False

        End If
    End Function

    Friend Function SetHighAlarm(ao As ICountAlarmObject) As Boolean
        If currentValue >= ao.HighAlarm Then
            LastDeadbandState = DeadBandState.NoDeadband

            ChecksetAlarmState(AlarmState.High,
                                   StateChanges.High, ao)

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' With High 80 and DeadBand 5, a reading of 77 keeps High; any other state, HighHigh included,
    ''' becomes Normal.
    ''' </summary>
    Friend Function SetHighAlarmDeadBand(ao As ICountAlarmObject) As Boolean
        If currentValue >= ao.HighAlarm - ao.DeadBand Then
            If Me.AlarmState = AlarmState.High Then
                LastDeadbandState = DeadBandState.High
                StateChange = StateChanges.No_Change
            Else
                LastDeadbandState = DeadBandState.NoDeadband

                ChecksetAlarmState(AlarmState.Normal,
                                   StateChanges.Normal, ao)
            End If
            Return True

        Else
            Return False

        End If
    End Function

    ''' <summary>
    ''' Needs a reading above LowAlarm plus DeadBand. With Low 20 and DeadBand 5, a reading of 26 is
    ''' Normal while 25 falls through.
    ''' </summary>
    Friend Function SetNormal(ao As ICountAlarmObject)
        If currentValue > ao.LowAlarm + ao.DeadBand Then
            LastDeadbandState = DeadBandState.NoDeadband

            ChecksetAlarmState(AlarmState.Normal,
                                      StateChanges.Normal, ao)

            Return True
        Else
            Return False

        End If
    End Function

    ''' <summary>
    ''' With the same numbers, readings 21 to 25 keep Low if the state is already Low, and otherwise
    ''' become Normal.
    ''' </summary>
    Friend Function SetLowAlarmDeadband(ao As ICountAlarmObject)
        If currentValue > ao.LowAlarm Then

            If Me.AlarmState = AlarmState.Low Then
                LastDeadbandState = DeadBandState.Low
                StateChange = StateChanges.No_Change

            Else

                ChecksetAlarmState(AlarmState.Normal,
                                   StateChanges.Normal, ao)
            End If
            Return True
        Else
            Return False

        End If
    End Function

    ''' <summary>
    ''' In GetStateChange this is the fallback for readings at or below LowAlarm, and it returns no
    ''' result.
    ''' </summary>
    Friend Sub SetLowAlarm(ao As ICountAlarmObject)

        LastDeadbandState = DeadBandState.NoDeadband
        ChecksetAlarmState(AlarmState.Low,
                               StateChanges.Low, ao)


    End Sub
    Shared Function GetAlarmSateName(sc As StateChanges) As String

        Select Case sc
            Case StateChanges.High
                Return "Warning"
            Case StateChanges.HighHigh
                Return "Alarm"
            Case Else
                Return sc.ToString

        End Select

    End Function


    ''' <summary>
    ''' Ignores the deadband and touches no state: 97 gives High and 21 gives Normal.
    ''' </summary>
    Public Function GetPlainState(ao As ICountAlarmObject) As AlarmState
        If currentValue >= ao.HighHighAlarm Then
            Return AlarmState.HighHigh
        ElseIf currentValue >= ao.HighAlarm Then
            Return AlarmState.High
        ElseIf currentValue > ao.LowAlarm Then
            Return AlarmState.Normal
        Else
            Return AlarmState.Low
        End If

    End Function

    ''' <summary>
    ''' Returns the stored state wherever the reading sits inside a deadband, and NoRead until the
    ''' first evaluation. For example, 97, 77 or 23 return the current AlarmState, 74 gives Normal
    ''' and 20 gives Low.
    ''' </summary>
    Function GetAlertStateIncertain(ao As ICountAlarmObject) As AlarmState

        If Me.AlarmState = AlarmState.NoRead Then Return AlarmState.NoRead
        If currentValue >= ao.HighHighAlarm Then
            Return AlarmState.HighHigh
        ElseIf Me.currentValue < ao.HighHighAlarm - ao.DeadBand Then

            If currentValue >= ao.HighAlarm Then
                Return AlarmState.High
            ElseIf currentValue < ao.HighAlarm - ao.DeadBand Then
                If currentValue > ao.LowAlarm + ao.DeadBand Then
                    Return AlarmState.Normal
                ElseIf currentValue > ao.LowAlarm Then
                    Return Me.AlarmState
                Else
                    Return AlarmState.Low
                End If
            Else
                Return Me.AlarmState
            End If

        Else
            Return Me.AlarmState

        End If

    End Function


End Class
End Namespace
