' Pollme fund kinds, notification states and alert states; only AlertState defines 0, Not_Set, so
' the other two have no named default.
Namespace Pollme
    Public Enum PMFundType
        FundDebitIn = 1
        FundCreditOut = 2
        GamesPlayed = 3
        Turnover = 4


    End Enum
    Public Enum NotificationState

        Not_Notified = 1
        Notified = 2


    End Enum

    Public Enum AlertState
        Not_Set = 0
        BelowMinInvstment = 1
        AboveMinInvestment = 2
        OverMaxWithdrawalInAlarm = 3
        TimedOut = 4
        OvergamesPlayedMax = 5
    End Enum

End Namespace
