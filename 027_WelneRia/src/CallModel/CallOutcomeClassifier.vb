' Sorts a call record into Unassigned, Missed or Served. The missed test is a pluggable rule, and
' by default a call counts as missed when escalation cancelled it. Separately, EscalationStep
' binds one escalation definition to a caller-supplied anchor time and derives the stage's
' deadline and kind from that definition.
Namespace CallModel

    Public Class EscalationCancelMissedRule
        Implements IMissedCallRule

        ''' <summary>
        ''' Reads the single flag with no other checks. GetOutcome consults it only after confirming
        ''' the call was notified.
        ''' </summary>
        Public Function IsMissed(rec As CallRecord) As Boolean Implements IMissedCallRule.IsMissed
            Return rec.CancelledByEscalation
        End Function
    End Class

    ''' <summary>
    ''' Classifies a call into one of the three high-level outcomes.
    ''' </summary>
    Public Class CallOutcomeClassifier
        Private ReadOnly _missedRule As IMissedCallRule

        Public Sub New(Optional missedRule As IMissedCallRule = Nothing)
            ' Passing Nothing, or omitting the argument, installs the escalation-cancel rule, so
            ' _missedRule is never Nothing.
            _missedRule = If(missedRule, New EscalationCancelMissedRule())
        End Sub

        ''' <summary>
        ''' Derive the outcome purely from the record's audit flags.
        ''' </summary>
        Public Function GetOutcome(rec As CallRecord) As CallOutcome
            ' Order matters: a call that was never notified is Unassigned even if escalation
            ' cancelled it. As a result, the missed rule only ever sees notified calls.
            If Not rec.WasNotified Then Return CallOutcome.Unassigned
            If _missedRule.IsMissed(rec) Then Return CallOutcome.Missed
            Return CallOutcome.Served
        End Function

    End Class

    ''' <summary>
    ''' A single escalation stage, pairing the DAL escalation definition
    ''' with the anchor timestamp supplied by the caller.
    ''' </summary>
    Public Class EscalationStep
        Public ReadOnly Escalation As DAL.OBJ.Escalation
        Public ReadOnly AnchorTime As DateTime
        Public ReadOnly Deadline As DateTime

        Friend Sub New(esc As DAL.OBJ.Escalation, anchorTime As DateTime)
            Me.Escalation = esc
            Me.AnchorTime = anchorTime
            ' The empty-date sentinel carries through. An anchor of 10:00 with a 5-minute
            ' escalation gives a 10:05 deadline, while an empty anchor gives an empty deadline,
            ' which HasDeadline reports as False.
            Me.Deadline = If(anchorTime = ALTEVIA.Dates.Standard.EMPTYDATE, ALTEVIA.Dates.Standard.EMPTYDATE, anchorTime + esc.TimeSpan)
        End Sub

        Public ReadOnly Property Level As Integer
            Get
                Return Escalation.EscalationLevel
            End Get
        End Property
        Public ReadOnly Property EscalationType As NMApp.EscalationType
            Get
                Return Escalation.EscalationType
            End Get
        End Property
        Public ReadOnly Property Duration As TimeSpan
            Get
                Return Escalation.TimeSpan
            End Get
        End Property

        Public ReadOnly Property IsInitialDispatch As Boolean
            Get
                Return Level = 0
            End Get
        End Property

        Public ReadOnly Property IsRealEscalation As Boolean
            Get
                ' Level 0 is the initial dispatch and never counts, even with a notify type. A
                ' Cancel step is not a real escalation at any level.
                Return Level >= 1 AndAlso
                       (EscalationType = NMApp.EscalationType.NotifyOperator OrElse
                        EscalationType = NMApp.EscalationType.NotifyAttendant OrElse
                        EscalationType = NMApp.EscalationType.Notify_NextLevel)
            End Get
        End Property

        Public ReadOnly Property IsAutoCancel As Boolean
            Get
                ' Checks the type only, so a Cancel definition at level 0 would also count as an
                ' auto-cancel.
                Return EscalationType = NMApp.EscalationType.Cancel
            End Get
        End Property

        Public ReadOnly Property HasDeadline As Boolean
            Get
                Return Deadline <> ALTEVIA.Dates.Standard.EMPTYDATE
            End Get
        End Property

    End Class

End Namespace
