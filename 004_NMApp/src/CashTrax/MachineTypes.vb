Namespace CashTrax
    ''' <summary>
    ''' Numbering starts at 1, so zero matches no machine type.
    ''' </summary>
    Public Enum MachineTypes
        EGM = 1
        MTGM = 2
        Jackpot_Link_Controller = 3
    End Enum
End Namespace
