' Caches manual-activation records by zone and decides whether a current message must be
' dispatched by hand; escalation-delayed messages always qualify, and any other message only when
' its zone's record contains its notify event.
Imports DAL.OBJ
Imports NMApp.service

Namespace CurrentMessageView
Public Class CallDispatchHolder

    Private _dict As New Dictionary(Of Integer, ManualActivate)
    Private Sub InitRefresh()

        For Each mv In DAL.OBJ.ManualActivate.DB.Getall
            ' Only the first record per zone is kept, and Init never clears the map, so re-running
            ' it only adds zones not yet present.
            If Not _dict.ContainsKey(mv.ZoneId) Then
                _dict.Add(mv.ZoneId, mv)
            End If

        Next
    End Sub
    Public Sub Init()
        InitRefresh()
    End Sub

    Public Function NeedsManualDispatch(cm As CurrentMessage) As Boolean

        If cm.EscalationDelayed Then
            Return True
        End If
        Dim bFound As Boolean = False
        If _dict.ContainsKey(cm.ZoneId) Then
            bFound = _dict(cm.ZoneId).ContainsNotifyPK(cm.NotifyEventPK)
        End If
        Return bFound
    End Function

End Class
End Namespace
