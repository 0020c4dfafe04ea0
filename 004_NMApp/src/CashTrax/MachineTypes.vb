Namespace CashTrax
    ''' <summary>
    ''' Numbering starts at 1, so zero matches no machine type.
    ''' </summary>
    Public Enum MachineTypes
        EGM = 1
        MTGM = 2
        Jackpot_Link_Controller = 3
        Controller = Jackpot_Link_Controller
        CRS = 4
        COM1155 = 5
        SMIB_TCP = Jackpot_Link_Controller
    End Enum
    ''' <summary>
    ''' Notify identifiers used when no jackpot notify event is linked in the connection settings.
    ''' </summary>
    Public Module JackpotIdentifiers
        Public Const ControllerJackpotIdentifier As String = "CONTROLLERJACKPOT"
        Public Const EGMJackpotIdentifier As String = "JACKPOT"
        Public Const MTGMJackpotIdentifier As String = "JACKPOT"
    End Module
End Namespace
