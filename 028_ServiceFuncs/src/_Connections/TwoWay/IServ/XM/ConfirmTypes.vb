' Confirmation demands with explicit codes 0 to 2, from none to confirm-or-reject.
Namespace _Connections.TwoWay.IServ.XM
    Public Enum ConfirmTypes
        No_confirmation_needed = 0
        Receive_job_confirmation = 1
        Confirm_or_Reject_Job = 2
    End Enum
End Namespace
