' Action outcome codes; values are explicit and non-consecutive, with Ok being zero.
Namespace Common
Public Enum ActionResult
    Ok = 0
    No_Data = 1
    Time_Out = 7
    Exception = 4
    Fail_No_Reason = 8
End Enum
End Namespace
