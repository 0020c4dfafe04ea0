Namespace Misc
    ''' <summary>Indicates whether a step can or must be accompanied by a comment.</summary>
    Public Enum WalkthroughCommentRequirement
        NoComment
        CommentOptional
        CommentRequired
    End Enum

    ''' <summary>Tracks the execution lifecycle of a walk-through run.</summary>
    Public Enum WalkthroughRunStatus
        ''' <summary>
        ''' InProgress is 0, the default for an unset status.
        ''' </summary>
        InProgress
        Completed
        Abandoned
        ManuallyAbandoned = Abandoned
        AbandonedOut = 3
    End Enum

    ''' <summary>Outcome assigned to each step of a walk-through run.</summary>
    Public Enum WalkthroughStepOutcome
        ''' <summary>
        ''' Pending is value 0, so an unset outcome reads as Pending.
        ''' </summary>
        Pending
        Closed
        Missed
        NotAttempted
        Blank = Pending
        InProgress = Pending
        NotFinished = Pending
        ClosedWithTag = Closed
        MissedNoReply = Missed
        NotReached = NotAttempted
        Skipped = 4
        SkippedAttendant = Skipped
    End Enum
End Namespace
