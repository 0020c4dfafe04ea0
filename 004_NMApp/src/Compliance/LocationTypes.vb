' Compliance location kinds; 3 covers both, and Location is an alias of Compliance.
Namespace Compliance
    Public Enum LocationTypes
        Machine_Group = 1
        Compliance = 2
        MachineGroup_and_Compliance = 3
        Location = Compliance
    End Enum
End Namespace
