Namespace IGT


''' <summary>
''' Values are positions 0 to 4; the Len notes are field sizes, not enum values.
''' </summary>
Public Enum IGTMessageIndexes
    MemberNumber                  'len=5
    Player_Name                         'len=18
    Member_Group_Name                   ' Len=18
    MachineAction                       ' Len=3
    DollarAmount                        ' Max Len=13
End Enum
End Namespace
