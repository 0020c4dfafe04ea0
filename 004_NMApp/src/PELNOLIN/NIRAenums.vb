' Each member is the character code of one letter, for example Jackpot is Asc("a"), 97; 0 marks an
' invalid code.
Namespace PELNOLIN
    Public Enum FCEnum
        Jackpot = Asc("a")
        Drink = Asc("r")
        Service = Asc("e")
        Door = Asc("o")
        Alarm = Asc("l")
        Patron_arrival = Asc("v")
        System_message = Asc("m")
        Ivalid_Code = 0
    End Enum

    Public Enum DisPatch
        Now_Dispatch = Asc("N")
        Clear_Dispatch = Asc("F")
        Ivalid_Value = 0
    End Enum
End Namespace
