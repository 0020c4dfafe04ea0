Namespace Devices
    Public Enum DectProtocolTypes
        Kirk = 1
        Ascom = 2
        IServer = 3
        KirkDect4080 = Kirk
        AscomAorell = Ascom
        IServ = IServer
        ' The protocol the IServ editor saves (frmIServConnection) and the connections list opens it by.
        GSPACTOsCV2Protocol = IServer
        TCP = 5
    End Enum

    Public Enum ActionResult
        ''' <summary>
        ''' Ok is zero, so an unassigned ActionResult reads as success.
        ''' </summary>
        Ok = 0
        No_Data = 1
        Time_Out = 7
        Exception = 4
        Fail_No_Reason = 8
        Fail = 9
        Success = Ok
        NoConnection = 10
    End Enum
End Namespace
