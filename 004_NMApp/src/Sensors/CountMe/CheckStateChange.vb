' Classifies one reading by running the AlarmStateObject band tests from HighHigh downward,
' stopping at the first that returns True. Lower tests rely on the higher ones having failed, and
' SetLowAlarm catches the rest.
Imports NMApp.Sensors

Namespace Sensors.CountMe
Public Class CheckStateChange

    Shared Sub GetStateChange(aso As AlarmStateObject, ao As ICountAlarmObject)


        If aso.SetHighHighAlarm(ao) Then Exit Sub


        If aso.SetHighHighDeadBand(ao) Then
            Exit Sub
        End If

        If aso.SetHighAlarm(ao) Then
            Exit Sub
        End If

        If aso.SetHighAlarmDeadBand(ao) Then
            Exit Sub
        End If

        If aso.SetNormal(ao) Then
            Exit Sub
        End If

        If aso.SetLowAlarmDeadband(ao) Then
            Exit Sub

        End If


        aso.SetLowAlarm(ao)

    End Sub


End Class
End Namespace
